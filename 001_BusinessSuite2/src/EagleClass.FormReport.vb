Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Text
Imports System.IO.Ports
Imports System.IO

Partial Public Class EagleClass

#Region "Form"
    ''' <summary>
    ''' Inserts when no row has this name and file pair, otherwise updates that row through the ID
    ''' found.
    ''' </summary>
    Public Sub 維表格(ByVal iFormTypeID As Integer, _
                        ByVal sFormName As String, ByVal sFormFile As String, ByVal sMenuText As String, _
                        ByVal iPurchasing As Integer, ByVal iInvoicing As Integer, _
                        ByVal iInventory As Integer, ByVal iProductSale As Integer, _
                        ByVal iFinanceTool As Integer, ByVal iContact As Integer, _
                        ByVal bIsGlobal As Boolean, ByVal bHideMenu As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' The title is set before any check so that every message box this call raises carries the
        ' translated "Maintain Form" caption, which is held in the shared sPopTitle field.
        sPopTitle = 譯句子("Maintain Form")
        ' piFormID and pbSuccess are shared results that the caller reads after the call.
        ' Resetting them first means a refused or failed call never leaves the previous call's ID
        ' or success flag behind.
        piFormID = -1
        pbSuccess = False

        ' And evaluates both sides, so a Nothing name or file throws NullReferenceException from
        ' Trim instead of reaching the blank message. The blank message itself is shown whatever
        ' ePopMessage says.
        If sFormName.Trim <> "" And sFormFile.Trim <> "" Then

            ' One builder serves both branches, and the single Try block below runs whichever
            ' statement it holds once.
            Dim sbColumn As New StringBuilder

            ' A result below zero is taken to mean no row has this name and file pair, which sends
            ' the call to the insert path with its ID from 取下證.
            piFormID = 取證(eTable.FORM, sFormName, sFormFile, 0, 0, 0, 0, #1/1/2000#)
            If piFormID < 0 Then
                ' The ID is drawn just before the statement is built and is written into FormID
                ' explicitly. The insert therefore relies on 取下證 returning an ID not yet present
                ' in Form.
                piFormID = 取下證(eTable.FORM, 0, eGetInteger.LEAD_ID)

                ' Thirteen columns are listed and thirteen values follow in the same order, so a
                ' new column has to be appended to both lists together.
                sbColumn.Append("INSERT INTO Form (FormID, FormTypeID, FormName, FormFile, MenuText, Purchasing, Invoicing, Inventory, ProductSale, FinanceTool, Contact, IsGlobal, HideMenu) VALUES ")
                ' Each numeric value is written inside single quotes. The N prefix on the text
                ' values makes them Unicode literals, so non-ASCII names survive the insert.
                sbColumn.Append("('" & piFormID.ToString & "', ")
                sbColumn.Append("'" & iFormTypeID.ToString & "', ")
                ' Quotes are doubled before Trim, so stored values are trimmed, while the lookup
                ' above received the names as passed in.
                sbColumn.Append("N'" & sFormName.Replace("'", "''").Trim & "', ")
                sbColumn.Append("N'" & sFormFile.Replace("'", "''").Trim & "', ")
                sbColumn.Append("N'" & sMenuText.Replace("'", "''").Trim & "', ")
                ' The six module values are written exactly as the caller passes them, because no
                ' range is checked at this point.
                sbColumn.Append("'" & iPurchasing.ToString & "', ")
                sbColumn.Append("'" & iInvoicing.ToString & "', ")
                sbColumn.Append("'" & iInventory.ToString & "', ")
                sbColumn.Append("'" & iProductSale.ToString & "', ")
                sbColumn.Append("'" & iFinanceTool.ToString & "', ")
                sbColumn.Append("'" & iContact.ToString & "', ")
                sbColumn.Append("'" & fxBoolToBit(bIsGlobal) & "', ")
                ' Only the two Boolean flags pass through fxBoolToBit, and its result is quoted
                ' like the numbers; this value also closes the VALUES list.
                sbColumn.Append("'" & fxBoolToBit(bHideMenu) & "')")

            Else
                ' This update branch leaves MenuText untouched, so sMenuText takes effect only
                ' when a new row is inserted; 改表格 or 改表格_菜單 change it on an existing row.
                sbColumn.Append("UPDATE Form SET ")
                ' The update rewrites the row found by the lookup with every passed value except
                ' MenuText.
                sbColumn.Append("FormTypeID='" & iFormTypeID.ToString & "', ")
                ' Writing the trimmed name and file back stores a matched row in the same trimmed
                ' form the insert path uses.
                sbColumn.Append("FormName= N'" & sFormName.Replace("'", "''").Trim & "', ")
                sbColumn.Append("FormFile= N'" & sFormFile.Replace("'", "''").Trim & "', ")
                sbColumn.Append("Purchasing='" & iPurchasing.ToString & "', ")
                sbColumn.Append("Invoicing='" & iInvoicing.ToString & "', ")
                sbColumn.Append("Inventory='" & iInventory.ToString & "', ")
                sbColumn.Append("ProductSale='" & iProductSale.ToString & "', ")
                sbColumn.Append("FinanceTool='" & iFinanceTool.ToString & "', ")
                sbColumn.Append("Contact='" & iContact.ToString & "', ")
                sbColumn.Append("IsGlobal='" & fxBoolToBit(bIsGlobal) & "', ")
                sbColumn.Append("HideMenu='" & fxBoolToBit(bHideMenu) & "' ")
                ' piFormID here is the ID returned by 取證, so the updated row is the one matching
                ' this name and file. For example, a lookup returning 7 gives "WHERE FormID=7",
                ' and after success piFormID still reads 7.
                sbColumn.Append("WHERE FormID=" & piFormID.ToString)
            End If

            ' A fresh connection is made for each call. Opening it inside the Try lets a
            ' connection failure take the same Catch and message path as a failed statement.
            Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
            Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

            Try
                oEagleConnection.Open()
                oEagleCommand.ExecuteNonQuery()
                ' pbSuccess turns True once ExecuteNonQuery returns without throwing; the number
                ' of rows it touched is not checked.
                pbSuccess = True
            Catch eError As Exception
                ' The ID is cleared before the mode is examined, so even with THROW_EX the caller
                ' sees piFormID = -1 after a failure, whichever branch produced the ID.
                piFormID = -1
                ' SYSTEM and ALL show the error and THROW_EX rethrows it to the caller. NONE
                ' matches no case, so it falls straight through to the log call.
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        ' Throwing leaves the Catch at once, so with THROW_EX the log call below
                        ' is skipped while the Finally still closes the connection. With NONE
                        ' nothing is shown and only the log entry is written.
                        Throw eError
                End Select

                加程式錯誤至文件檔("維表格", eError.Message, False)
            Finally
                ' Close runs on success, on the caught path, and when THROW_EX rethrows.
                oEagleConnection.Close()
            End Try
        Else
            ' After this refusal piFormID stays -1 and pbSuccess stays False, which is how a
            ' caller can tell the call was refused without an exception.
            MessageBox.Show(譯整段句子("Form Name") & " and " & 譯整段句子("Form File") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Inserts only; unlike 維表格, an existing name and file pair is reported, not updated.
    ''' </summary>
    Public Sub 增表格(ByVal iFormTypeID As Integer, _
                        ByVal sFormName As String, ByVal sFormFile As String, ByVal sMenuText As String, _
                        ByVal iPurchasing As Integer, ByVal iInvoicing As Integer, _
                        ByVal iInventory As Integer, ByVal iProductSale As Integer, _
                        ByVal iFinanceTool As Integer, ByVal iContact As Integer, _
                        ByVal bIsGlobal As Boolean, ByVal bHideMenu As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' This is the same reset as in 維表格, plus pbExist. In NONE mode pbExist is the only result
        ' that tells a duplicate apart from a refused or failed call.
        sPopTitle = 譯句子("Add Form")
        piFormID = -1
        pbExist = False
        pbSuccess = False

        If sFormName.Trim <> "" And sFormFile.Trim <> "" Then
            ' A result of zero or more counts as an existing pair and skips the insert entirely.
            piFormID = 取證(eTable.FORM, sFormName, sFormFile, 0, 0, 0, 0, #1/1/2000#)
            If piFormID < 0 Then
                ' As in 維表格, the ID is drawn only once the pair is known to be new, and it is
                ' written explicitly into FormID.
                piFormID = 取下證(eTable.FORM, 0, eGetInteger.LEAD_ID)

                Dim sbColumn As New StringBuilder

                ' The column list and value order match the insert in 維表格, so a schema change has
                ' to be made in both places.
                sbColumn.Append("INSERT INTO Form (FormID, FormTypeID, FormName, FormFile, MenuText, Purchasing, Invoicing, Inventory, ProductSale, FinanceTool, Contact, IsGlobal, HideMenu) VALUES ")
                sbColumn.Append("('" & piFormID.ToString & "', ")
                sbColumn.Append("'" & iFormTypeID.ToString & "', ")
                sbColumn.Append("N'" & sFormName.Replace("'", "''").Trim & "', ")
                sbColumn.Append("N'" & sFormFile.Replace("'", "''").Trim & "', ")
                sbColumn.Append("N'" & sMenuText.Replace("'", "''").Trim & "', ")
                sbColumn.Append("'" & iPurchasing.ToString & "', ")
                sbColumn.Append("'" & iInvoicing.ToString & "', ")
                sbColumn.Append("'" & iInventory.ToString & "', ")
                sbColumn.Append("'" & iProductSale.ToString & "', ")
                sbColumn.Append("'" & iFinanceTool.ToString & "', ")
                sbColumn.Append("'" & iContact.ToString & "', ")
                sbColumn.Append("'" & fxBoolToBit(bIsGlobal) & "', ")
                sbColumn.Append("'" & fxBoolToBit(bHideMenu) & "')")

                Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
                Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

                Try
                    oEagleConnection.Open()
                    oEagleCommand.ExecuteNonQuery()
                    ' On success piFormID holds the newly drawn ID for the caller to use.
                    pbSuccess = True
                Catch eError As Exception
                    ' The ID is cleared before the mode switch, so a THROW_EX caller also sees -1.
                    piFormID = -1
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw eError
                    End Select

                    加程式錯誤至文件檔("增表格", eError.Message, False)
                Finally
                    oEagleConnection.Close()
                End Try
            Else
                ' pbExist is raised only in NONE mode; in every other mode the duplicate is
                ' reported by message and pbExist stays False. Either way piFormID keeps the ID
                ' returned by the lookup above.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    ' The name and file appear here as passed in, not trimmed.
                    MessageBox.Show(譯整段句子("Form Name") & " '" & sFormName & "' and " & 譯整段句子("Form File") & " '" & sFormFile & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            ' After this refusal pbExist stays False, so a NONE caller sees only piFormID -1 and
            ' pbSuccess False.
            MessageBox.Show(譯整段句子("Form Name") & " and " & 譯整段句子("Form File") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改表格(ByVal iFormID As Integer, ByVal iFormTypeID As Integer, _
                        ByVal sFormName As String, ByVal sFormFile As String, ByVal sMenuText As String, _
                        ByVal iPurchasing As Integer, ByVal iInvoicing As Integer, _
                        ByVal iInventory As Integer, ByVal iProductSale As Integer, _
                        ByVal iFinanceTool As Integer, ByVal iContact As Integer, _
                        ByVal bIsGlobal As Boolean, ByVal bHideMenu As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' piFormID is neither read nor reset here. The form is chosen by iFormID, and the outcome
        ' is reported only through pbSuccess.
        sPopTitle = 譯句子("Correct Form")
        pbSuccess = False

        ' Zero and negative IDs are refused, but they end in the blank-name message below rather
        ' than an ID message.
        If iFormID > 0 And sFormName.Trim <> "" And sFormFile.Trim <> "" Then
            ' The ID must exist before the name and file pair is checked. Both checks pass
            ' iFormID, and piFormID is not changed by this method.
            If 查存在(eTable.FORM, iFormID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                '是不是可以改的資料
                If 查存在(eTable.FORM, iFormID, sFormName, sFormFile, 0, 0, 0, 0, #1/1/2000#, eExist.FORM_NAME_FILE) = False Then
                    ' This point is reached only when the ID exists and the second check finds no
                    ' clash for this name and file under that ID.
                    Dim sbColumn As New StringBuilder

                    sbColumn.Append("UPDATE Form SET ")
                    sbColumn.Append("FormTypeID='" & iFormTypeID.ToString & "', ")
                    sbColumn.Append("FormName= N'" & sFormName.Replace("'", "''").Trim & "', ")
                    sbColumn.Append("FormFile= N'" & sFormFile.Replace("'", "''").Trim & "', ")
                    ' Unlike the update in 維表格, this statement rewrites MenuText along with every
                    ' other column.
                    sbColumn.Append("MenuText= N'" & sMenuText.Replace("'", "''").Trim & "', ")
                    sbColumn.Append("Purchasing='" & iPurchasing.ToString & "', ")
                    sbColumn.Append("Invoicing='" & iInvoicing.ToString & "', ")
                    sbColumn.Append("Inventory='" & iInventory.ToString & "', ")
                    sbColumn.Append("ProductSale='" & iProductSale.ToString & "', ")
                    sbColumn.Append("FinanceTool='" & iFinanceTool.ToString & "', ")
                    sbColumn.Append("Contact='" & iContact.ToString & "', ")
                    sbColumn.Append("IsGlobal='" & fxBoolToBit(bIsGlobal) & "', ")
                    sbColumn.Append("HideMenu='" & fxBoolToBit(bHideMenu) & "' ")
                    ' The WHERE clause uses the caller's iFormID. For example, iFormID 12 gives
                    ' "WHERE FormID=12", and an ID with no row would already have been stopped by
                    ' the existence check above.
                    sbColumn.Append("WHERE FormID=" & iFormID.ToString)

                    Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
                    Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

                    Try
                        oEagleConnection.Open()
                        oEagleCommand.ExecuteNonQuery()
                        pbSuccess = True
                    Catch eError As Exception
                        ' No ID is cleared on failure here, since this method sets none; pbSuccess
                        ' alone stays False.
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw eError
                        End Select

                        加程式錯誤至文件檔("改表格", eError.Message, False)
                    Finally
                        oEagleConnection.Close()
                    End Try
                Else
                    ' A True result from the name and file check lands here in every ePOP mode,
                    ' NONE included.
                    MessageBox.Show(譯整段句子("Form Name") & " '" & sFormName & "' or '" & 譯整段句子("Form File") & " '" & sFormFile & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' This message is also shown whatever ePopMessage says.
                MessageBox.Show("FormID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' This message covers three refusals at once: a blank name, a blank file, or an ID of
            ' zero or less.
            MessageBox.Show(譯整段句子("Form Name") & " and " & 譯整段句子("Form File") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Only MenuText changes here, and blank text is refused before any lookup.
    ''' </summary>
    Public Sub 改表格_菜單(ByVal iFormID As Integer, ByVal sMenuText As String, _
                           Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' This method shares the "Correct Form" caption with 改表格.
        sPopTitle = 譯句子("Correct Form")
        pbSuccess = False

        ' The ID must be above zero and the text must not be blank; either failure shows the Menu
        ' Text message below.
        If iFormID > 0 And sMenuText.Trim <> "" Then
            If 查存在(eTable.FORM, iFormID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                '是不是可以改的資料
                If 查存在(eTable.FORM, iFormID, sMenuText, "", 0, 0, 0, 0, #1/1/2000#, eExist.MENU_TEXT) = False Then
                    ' This point is reached when the ID exists and the MENU_TEXT check, given the
                    ' text in the name slot, returns False. A True result goes to the "existed"
                    ' message instead.
                    Dim sbColumn As New StringBuilder

                    sbColumn.Append("UPDATE Form SET ")
                    ' Only the stored text is trimmed; the existence check above received
                    ' sMenuText untrimmed.
                    sbColumn.Append("MenuText= N'" & sMenuText.Replace("'", "''").Trim & "' ")
                    sbColumn.Append("WHERE FormID=" & iFormID.ToString)

                    Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
                    Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

                    Try
                        oEagleConnection.Open()
                        oEagleCommand.ExecuteNonQuery()
                        pbSuccess = True
                    Catch eError As Exception
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw eError
                        End Select

                        加程式錯誤至文件檔("改表格_菜單", eError.Message, False)
                    Finally
                        oEagleConnection.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Menu Text") & " '" & sMenuText & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("FormID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' An ID of zero or less also ends here, although the message names only the menu text.
            MessageBox.Show(譯整段句子("Menu Text") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Takes no ID and resets every form at once; pbSuccess is the only result it sets.
    ''' </summary>
    Public Sub 改表格_還原菜單(Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' sPopTitle is still set so that the error box below has a caption; nothing is shown on
        ' success.
        sPopTitle = 譯句子("Correct Form Reverse Menu Text")
        pbSuccess = False

        Dim sbColumn As New StringBuilder

        sbColumn.Append("UPDATE Form SET ")
        ' With no WHERE clause this runs on every row of Form, so every screen's custom menu text
        ' is replaced by its FormName in one statement.
        sbColumn.Append("MenuText=FormName ")

        ' The statement is built from no input at all, so the only failures are those of the
        ' connection or the server.
        Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
        Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

        Try
            oEagleConnection.Open()
            oEagleCommand.ExecuteNonQuery()
            ' pbSuccess becomes True even when Form has no rows, since zero affected rows is not
            ' an error.
            pbSuccess = True
        Catch eError As Exception
            Select Case ePopMessage
                Case ePOP.SYSTEM, ePOP.ALL
                    MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw eError
            End Select

            加程式錯誤至文件檔("改表格_還原菜單", eError.Message, False)
        Finally
            oEagleConnection.Close()
        End Try
    End Sub

    Public Sub 刪表格(ByVal iFormID As Integer, _
                    Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        ' Only pbSuccess is reset; piFormID keeps whatever an earlier call left in it.
        sPopTitle = 譯句子("Delete Form")
        pbSuccess = False

        ' Unlike the other methods, negative IDs pass this check. pbSuccess becomes True even when
        ' no row has that ID, because the affected row count is not read.
        If iFormID <> 0 Then
            ' selEagle is a shared field, not a local, so after the call it still holds this
            ' DELETE text. For example, iFormID -3 yields "DELETE FROM Form WHERE FormID=-3".
            selEagle = "DELETE FROM Form WHERE FormID=" & iFormID.ToString

            Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
            Dim oEagleCommand As New SqlClient.SqlCommand(selEagle, oEagleConnection)

            Try
                oEagleConnection.Open()
                oEagleCommand.ExecuteNonQuery()
                pbSuccess = True
            Catch eError As Exception
                Select Case ePopMessage
                    Case ePOP.SYSTEM, ePOP.ALL
                        MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw eError
                End Select

                加程式錯誤至文件檔("刪表格", eError.Message, False)
            Finally
                oEagleConnection.Close()
            End Try
        Else
            ' Only an ID of exactly zero reaches this message, and it is shown in every ePOP mode.
            MessageBox.Show("FormID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The method returns a DataSet whose dtFormFile table has FormFile and FormName columns
    ''' ordered by FormFile, or Nothing when the query fails. It sets none of the shared result
    ''' fields.
    ''' </summary>
    Public Function 選表格檔案(ByVal iFormTypeID As Integer, ByVal bIncludeDesign As Boolean) As DataSet
        Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
        Dim selCommand As String

        ' Zero means every type above zero. Without bIncludeDesign the list stops at type 12; with
        ' it, types 13 and above are added. Any other value, negatives included, filters on that
        ' exact type.
        If iFormTypeID = 0 Then
            If bIncludeDesign Then
                ' For example, types 5 and 20 both appear here, while type 0 and negative types
                ' never do.
                selCommand = "SELECT FormFile, FormName FROM Form WHERE FormTypeID >0 ORDER BY FormFile "
            Else
                ' Type 12 is included and type 13 is not, since the bound is strictly below 13.
                selCommand = "SELECT FormFile, FormName FROM Form WHERE FormTypeID >0 AND FormTypeID <13 ORDER BY FormFile "
            End If
        Else
            ' For example, iFormTypeID 13 returns only rows of type 13 whatever bIncludeDesign
            ' says; the flag matters only when the type is zero.
            selCommand = "SELECT FormFile, FormName FROM Form WHERE FormTypeID=" & iFormTypeID.ToString & " ORDER BY FormFile "
        End If

        Dim oEagleData As New SqlClient.SqlDataAdapter(selCommand, oEagleConnection)
        Dim dsForm As New DataSet

        Try
            ' Fill opens and closes the connection itself when it starts closed. The rows land in
            ' the table named dtFormFile.
            oEagleData.Fill(dsForm, "dtFormFile")
            ' The Finally below still runs after this Return and closes the connection.
            Return dsForm
        Catch eError As Exception
            ' There is no ePopMessage parameter here, so any failure always shows a box and
            ' returns Nothing. Callers must check for Nothing before reading the table.
            MsgBox(eError.Message, MsgBoxStyle.OkOnly, 譯句子("Select Form"))
            Return Nothing
        Finally
            oEagleConnection.Close()
        End Try
    End Function
#End Region

#Region "Report"
    Public Sub 增報告(ByVal iReportID As Integer, ByVal iReportTypeID As Integer, ByVal sReportName As String, ByVal sReportFile As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' The report methods use the same shared sPopTitle, pbExist and pbSuccess fields as the
        ' form methods, with piReportID in place of piFormID.
        sPopTitle = 譯句子("Add Report")
        ' The caller supplies the ReportID and no new ID is drawn, unlike forms. piReportID keeps
        ' that value when a duplicate is found and becomes -1 only if the insert fails.
        piReportID = iReportID
        pbExist = False
        pbSuccess = False

        ' A zero or negative iReportID also ends in the blank-name message below.
        If piReportID > 0 And sReportName.Trim <> "" And sReportFile.Trim <> "" Then
            ' The first check looks up the ID alone, the second the name and file pair with ID 0;
            ' a row found by either one blocks the insert.
            If 查存在(eTable.REPORT, iReportID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False And 查存在(eTable.REPORT, 0, sReportName, sReportFile, 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then
                ' This point is reached only when neither the ID nor the name and file pair is
                ' already in Report.
                Dim sbColumn As New StringBuilder

                ' Only four values are written: the caller's ID, the type, and the trimmed name
                ' and file.
                sbColumn.Append("INSERT INTO Report (ReportID, ReportTypeID, ReportName, ReportFile) VALUES ")
                sbColumn.Append("('" & piReportID.ToString & "', ")
                sbColumn.Append("'" & iReportTypeID.ToString & "', ")
                sbColumn.Append("N'" & sReportName.Replace("'", "''").Trim & "', ")
                sbColumn.Append("N'" & sReportFile.Replace("'", "''").Trim & "')")

                Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
                Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

                Try
                    oEagleConnection.Open()
                    oEagleCommand.ExecuteNonQuery()
                    ' On success piReportID equals the caller's iReportID.
                    pbSuccess = True
                Catch eError As Exception
                    ' The ID is cleared before the mode switch, so a THROW_EX caller also sees -1.
                    piReportID = -1
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw eError
                    End Select

                    加程式錯誤至文件檔("增報告", eError.Message, False)
                Finally
                    oEagleConnection.Close()
                End Try
            Else
                ' As with forms, pbExist is raised only in NONE mode; other modes show the message
                ' and leave it False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    ' The names appear as passed in, untrimmed. This message also covers an ID
                    ' already in use, even though it names only the name and file.
                    MessageBox.Show(譯整段句子("Report Name") & " '" & sReportName & "' and " & 譯整段句子("Report File") & " '" & sReportFile & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("Report Name") & " and " & 譯整段句子("Report File") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改報告(ByVal iReportID As Integer, ByVal iReportTypeID As Integer, ByVal sReportName As String, ByVal sReportFile As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' piReportID is not touched; pbSuccess alone reports the outcome.
        sPopTitle = 譯句子("Correct Report")
        pbSuccess = False

        ' As with forms, a zero or negative ID ends in the blank-name message.
        If iReportID > 0 And sReportName.Trim <> "" And sReportFile.Trim <> "" Then
            ' The report must exist before the new name and file are checked.
            If 查存在(eTable.REPORT, iReportID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                '是不是可以改的資料
                If 查存在(eTable.REPORT, iReportID, sReportName, sReportFile, 0, 0, 0, 0, #1/1/2000#, eExist.FORM_NAME_FILE) = False Then
                    ' The clash check passes eExist.FORM_NAME_FILE together with the report table
                    ' and the report's own ID. A True result sends the call to the "existed"
                    ' message.
                    Dim sbColumn As New StringBuilder

                    sbColumn.Append("UPDATE Report SET ")
                    sbColumn.Append("ReportTypeID='" & iReportTypeID.ToString & "', ")
                    sbColumn.Append("ReportName= N'" & sReportName.Replace("'", "''").Trim & "', ")
                    sbColumn.Append("ReportFile= N'" & sReportFile.Replace("'", "''").Trim & "' ")
                    ' ShowReport is left unchanged; within this file only 改報告_顯示 writes it.
                    sbColumn.Append("WHERE ReportID=" & iReportID.ToString)

                    Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
                    Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

                    Try
                        oEagleConnection.Open()
                        oEagleCommand.ExecuteNonQuery()
                        pbSuccess = True
                    Catch eError As Exception
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                            Case ePOP.THROW_EX
                                Throw eError
                        End Select

                        加程式錯誤至文件檔("改報告", eError.Message, False)
                    Finally
                        oEagleConnection.Close()
                    End Try
                Else
                    ' This message is shown in every ePOP mode, NONE included.
                    MessageBox.Show(譯整段句子("Report Name") & " '" & sReportName & "' or '" & 譯整段句子("Report File") & " '" & sReportFile & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("ReportID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Report Name") & " and " & 譯整段句子("Report File") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub 改報告_顯示(ByVal iReportID As Integer, ByVal bShowReport As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Report Show")
        pbSuccess = False

        ' Unlike 改報告 there is no name check here; the ID only needs to be above zero and present
        ' in Report.
        If iReportID > 0 Then
            If 查存在(eTable.REPORT, iReportID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                Dim sbColumn As New StringBuilder

                sbColumn.Append("UPDATE Report SET ")
                ' Only ShowReport changes here. The add method never writes this column, so new
                ' rows start with the column's table default or NULL.
                sbColumn.Append("ShowReport='" & fxBoolToBit(bShowReport) & "' ")
                ' For example, iReportID 4 gives "WHERE ReportID=4", so only that row's flag
                ' changes.
                sbColumn.Append("WHERE ReportID=" & iReportID.ToString)

                Dim oEagleConnection As New SqlClient.SqlConnection(fxGetEagleString)
                Dim oEagleCommand As New SqlClient.SqlCommand(sbColumn.ToString, oEagleConnection)

                Try
                    oEagleConnection.Open()
                    oEagleCommand.ExecuteNonQuery()
                    pbSuccess = True
                Catch eError As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(eError.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw eError
                    End Select

                    加程式錯誤至文件檔("改報告_顯示", eError.Message, False)
                Finally
                    oEagleConnection.Close()
                End Try
            Else
                MessageBox.Show("ReportID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Negative IDs also land here, even though the wording names only zero.
            MessageBox.Show("ReportID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region
End Class
