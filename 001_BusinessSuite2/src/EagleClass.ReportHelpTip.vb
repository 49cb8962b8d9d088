' Manages Report, PrintSetting and HelpTip rows in the SQL Server database reached through
' fxGetEagleString, and reads a local HelpTip.xml file. Each write method first clears pbSuccess
' and validates its arguments. It then builds a SQL string, runs it on a new connection, and sets
' pbSuccess to True only after the statement executes; errors go to a message box, a rethrow or
' 加程式錯誤至文件檔, depending on ePopMessage. Read methods either fill shared fields (psReportName,
' psHelpTipTitle and so on) and set pbDataRead, or return a value or DataSet where 0, "" or
' Nothing signals a miss or an error. The help-tip writes consult 取幫助_共用 before touching HelpTip,
' and the HelpUsed flag they set decides which rows 除幫助_沒使用 later removes.
Imports System.Data.SqlClient
Imports System.Text
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.IO


Partial Public Class EagleClass

    '-- Report --
    '-- Help Tip --
    '-- Public --

#Region "REPORT STRUCTURE"
    '-------------------------------------------------------------------------------------
    'REPORT STRUCTURE
    ' 
    'Public
    'pbSuccess      
    '
    'Related Table
    'Report
    'PrintSetting
    '-------------------------------------------------------------------------------------

#End Region
#Region "ADD/MAINTAIN/DELETE REPORT"
    '-------------------------------------------------------------------------------------
    'ADD//MAINTAIN/DELETE REPORT
    '-------------------------------------------------------------------------------------

    Public Sub 改戶口_報告碼(ByVal iOldReportID As Integer, ByVal iNewReportID As Integer, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim sbEagle As New StringBuilder

        sPopTitle = 譯句子("Correct Account's Report")
        ' pbSuccess is cleared before validation, so every early exit and every caught error
        ' leaves it False; callers read it after the call instead of a return value.
        pbSuccess = False

        ' Both IDs must be positive; for example, old 5 and new 0 stops here with a Stop box.
        ' Validation messages appear whatever ePopMessage is.
        If iOldReportID > 0 And iNewReportID > 0 Then
            ' The update runs only when this 查存在 call with the old ID returns True and the next
            ' one, which also passes the new ID, returns False; otherwise a Stop box is shown and
            ' nothing is written.
            If 查存在(eTable.ACCOUNT, 0, "", "", iOldReportID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                If 查存在(eTable.ACCOUNT, 0, "", "", iOldReportID, iNewReportID, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then
                    ' Every Account row carrying the old ReportID is repointed to the new one in a
                    ' single statement.
                    sbEagle.Append("UPDATE Account SET ")
                    sbEagle.Append("ReportID='" & iNewReportID.ToString & "' ")
                    sbEagle.Append("WHERE ReportID=" & iOldReportID.ToString)

                    DB = New SqlConnection(fxGetEagleString())
                    Command = New SqlCommand(sbEagle.ToString(), DB)
                    Try
                        DB.Open()
                        Command.ExecuteNonQuery()

                        ' Reached only after ExecuteNonQuery returns without error; zero affected
                        ' rows still counts as success.
                        pbSuccess = True
                    Catch ex As Exception
                        ' ePOP.SYSTEM and ePOP.ALL show the message and then log it; ePOP.THROW_EX
                        ' rethrows, so the log call is skipped; any other value only logs.
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改戶口_報告碼", ex.Message, False)
                    Finally
                        ' Finally closes the connection on success, after a caught error and
                        ' during a rethrow alike.
                        DB.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Report") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            Else
                MessageBox.Show("ReportID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        Else
            MessageBox.Show("ReportID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub

    ''' <summary>
    ''' Deletes one Report row by ID. Only zero is rejected up front; an ID with no row deletes
    ''' nothing yet still sets pbSuccess True.
    ''' </summary>
    Public Sub 刪報告(ByVal iReportID As Integer, ByVal sReportFile As String, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim Command As SqlCommand
        Dim DB As SqlConnection

        sPopTitle = 譯句子("Delete Report")
        pbSuccess = False

        If iReportID = 0 Then
            MessageBox.Show("ReportID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        selEagle = "DELETE FROM Report WHERE ReportID=" & iReportID.ToString

        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            Command.ExecuteNonQuery()

            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.SYSTEM, ePOP.ALL
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("刪報告", ex.Message, False)
        Finally
            DB.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same checks, messages and error handling as 改戶口_報告碼, applied to PrintSetting rows instead of
    ''' Account rows.
    ''' </summary>
    Public Sub 改列印設定_報告碼(ByVal iOldReportID As Integer, ByVal iNewReportID As Integer, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim sbEagle As New StringBuilder

        sPopTitle = 譯句子("Correct PrintSetting's Report")
        pbSuccess = False

        If iOldReportID > 0 And iNewReportID > 0 Then
            If 查存在(eTable.PRINTSETTING, 0, "", "", iOldReportID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                If 查存在(eTable.PRINTSETTING, 0, "", "", iOldReportID, iNewReportID, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then
                    sbEagle.Append("UPDATE PrintSetting SET ")
                    sbEagle.Append("ReportID='" & iNewReportID.ToString & "' ")
                    sbEagle.Append("WHERE ReportID=" & iOldReportID.ToString)

                    DB = New SqlConnection(fxGetEagleString())
                    Command = New SqlCommand(sbEagle.ToString(), DB)
                    Try
                        DB.Open()
                        Command.ExecuteNonQuery()

                        pbSuccess = True
                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.SYSTEM, ePOP.ALL
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select
                        加程式錯誤至文件檔("改列印設定_報告碼", ex.Message, False)
                    Finally
                        DB.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Report") & " existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If
            Else
                MessageBox.Show("ReportID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        Else
            MessageBox.Show("ReportID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub

    '-------------------------------------------------------------------------------------
    'SELECT
    '-------------------------------------------------------------------------------------

    Public Sub 讀報告(ByVal iReportID As Integer)
        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim DR As SqlDataReader
        Dim selEagle As String

        ' Outputs are cleared first, so a missing row or an error leaves empty fields and
        ' pbDataRead False; callers must check pbDataRead before using them.
        piReportTypeID = 0                             '-- Show Report Type
        psReportName = ""                              '-- Show Report Name
        psReportFile = ""                              '-- Show Report File
        pbDataRead = False

        selEagle = "SELECT ReportTypeID, ReportName, ReportFile " & _
                            "FROM Report " & _
                            "WHERE ReportID= " & iReportID.ToString
        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            DR = Command.ExecuteReader

            If DR.Read() Then
                ' GetInt32 and GetString throw on a NULL column; the catch then shows a box and
                ' pbDataRead stays False, though fields assigned before the NULL keep their new
                ' values.
                piReportTypeID = DR.GetInt32(0)
                psReportName = DR.GetString(1)
                psReportFile = DR.GetString(2)

                pbDataRead = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Report"))
        Finally
            DB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the trimmed ReportName for an ID, or "" when no row matches or the query fails, so
    ''' "" cannot tell a blank name from a miss.
    ''' </summary>
    Public Function 取報告名稱(ByVal iReportID As Integer) As String
        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim DR As SqlDataReader
        Dim selEagle As String

        selEagle = "SELECT ReportName " & _
                            "FROM Report " & _
                            "WHERE ReportID=" & iReportID.ToString
        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            DR = Command.ExecuteReader
            If DR.Read() Then
                ' Returning inside Try still runs Finally, so the connection is closed on every
                ' path.
                Return Trim(DR.GetString(0))
            Else
                Return ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Report Name"))
            Return ""
        Finally
            DB.Close()
        End Try
    End Function

    ''' <summary>
    ''' Looks up a ReportID by file name; 0 means no match or a failed query, the same value the
    ''' update methods refuse as an ID.
    ''' </summary>
    Public Function 取報告證(ByVal sReportFile As String) As Integer
        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim DR As SqlDataReader
        Dim selEagle As String

        ' The name is trimmed and each single quote doubled, e.g. a'b.rpt becomes a''b.rpt inside
        ' the N'' Unicode literal. With duplicate file names only the first row read is returned.
        selEagle = "SELECT ReportID FROM Report " & _
                            "WHERE ReportFile= N'" & Trim(sReportFile).Replace("'", "''") & "'"

        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            DR = Command.ExecuteReader
            If DR.Read() Then
                Return DR.GetInt32(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Report ID"))
            Return 0
        Finally
            DB.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns ReportFile/ReportName pairs ordered by file in a table named dtReportFile, or
    ''' Nothing on error, so callers must test for Nothing.
    ''' </summary>
    Public Function 選報告檔案(ByVal iReportTypeID As Integer) As DataSet

        Dim adtReportFile As SqlDataAdapter
        Dim dtsReportFile As DataSet
        Dim DB As New SqlConnection(fxGetEagleString())
        Dim selEagle As String


        ' Type 0 selects every report with a non-empty ReportFile across all types; any other
        ' value filters to that ReportTypeID.
        If iReportTypeID = 0 Then
            selEagle = "SELECT ReportFile, ReportName FROM Report WHERE ReportFile<>'' ORDER BY ReportFile " 'Excel用
        Else
            selEagle = "SELECT ReportFile, ReportName FROM Report WHERE ReportTypeID=" & iReportTypeID.ToString & " ORDER BY ReportFile "
        End If

        adtReportFile = New SqlDataAdapter(selEagle, DB)
        dtsReportFile = New DataSet
        Try
            ' Fill opens the closed connection itself and closes it again; the Close in Finally
            ' covers the error path.
            adtReportFile.Fill(dtsReportFile, "dtReportFile")
            Return dtsReportFile
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Report"))
            Return Nothing
        Finally
            DB.Close()
        End Try
    End Function

#End Region
#Region "MAINTAIN HELP TIP"
    '-------------------------------------------------------------------------------------
    'MAINTAIN HELP TIP
    '-------------------------------------------------------------------------------------
    Public Sub 維幫助_控制(ByVal iFormID As Integer, ByVal sControlName As String, _
        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim sbEagle As New StringBuilder

        sPopTitle = 譯句子("Maintain HelpTip's Control")
        pbSuccess = False

        ' Blank or whitespace-only names are refused before any database work.
        If sControlName.Trim = "" Then
            MessageBox.Show(譯整段句子("Control Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' 取幫助_共用 returns True when the control's Language row has CommonHelp set, when there is no
        ' Language row, and on a query error. All three exit silently with pbSuccess still False,
        ' so only controls whose Language row has CommonHelp false reach HelpTip.
        If 取幫助_共用(sControlName) = True Then
            Exit Sub
        End If

        ' A new form/control pair is inserted with only FormID and ControlName. An existing pair
        ' only gets HelpUsed=1, which keeps it out of the rows 除幫助_沒使用 deletes.
        If 查存在(eTable.HELPTIP, 0, sControlName, "", iFormID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then
            sbEagle.Append("INSERT INTO HelpTip (FormID, ControlName) VALUES ")
            sbEagle.Append("('" & iFormID.ToString & "', ")
            sbEagle.Append("N'" & sControlName.Replace("'", "''").Trim & "')")
        Else
            sbEagle.Append("UPDATE HelpTip SET ")
            sbEagle.Append("HelpUsed='1' ")
            sbEagle.Append("WHERE ControlName= N'" & sControlName.Replace("'", "''") & "' AND FormID=" & iFormID.ToString)
        End If

        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(sbEagle.ToString(), DB)
        Try
            DB.Open()
            Command.ExecuteNonQuery()

            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.SYSTEM, ePOP.ALL
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("維幫助_控制", ex.Message, False)
        Finally
            DB.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same guards as 維幫助_控制, but it also writes title, note and the CommonHelp flag; insert and
    ''' update store the same values, and the update also sets HelpUsed to 1.
    ''' </summary>
    Public Sub 維幫助_內容(ByVal iFormID As Integer, ByVal sControlName As String, ByVal sHelpTitle As String, ByVal sHelpNote As String, ByVal bCommonHelp As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim sbEagle As New StringBuilder

        sPopTitle = 譯句子("Maintain HelpTip's Detail")
        pbSuccess = False

        If sControlName.Trim = "" Then
            MessageBox.Show(譯整段句子("Control Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        If 取幫助_共用(sControlName) = True Then
            Exit Sub
        End If

        If 查存在(eTable.HELPTIP, 0, sControlName, "", iFormID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = False Then
            sbEagle.Append("INSERT INTO HelpTip (FormID, ControlName, HelpTitle, HelpNote, CommonHelp) VALUES ")
            sbEagle.Append("('" & iFormID.ToString & "', ")
            sbEagle.Append("N'" & sControlName.Replace("'", "''").Trim & "', ")
            sbEagle.Append("N'" & sHelpTitle.Replace("'", "''").Trim & "', ")
            sbEagle.Append("N'" & sHelpNote.Replace("'", "''").Trim & "', ")
            sbEagle.Append("'" & fxBoolToBit(bCommonHelp) & "')")
        Else
            sbEagle.Append("UPDATE HelpTip SET ")
            sbEagle.Append("HelpTitle= N'" & sHelpTitle.Replace("'", "''").Trim & "', ")
            sbEagle.Append("HelpNote= N'" & sHelpNote.Replace("'", "''").Trim & "', ")
            sbEagle.Append("CommonHelp='" & fxBoolToBit(bCommonHelp) & "', ")
            sbEagle.Append("HelpUsed='1' ")
            sbEagle.Append("WHERE ControlName= N'" & sControlName.Replace("'", "''") & "' AND FormID=" & iFormID.ToString)
        End If

        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(sbEagle.ToString(), DB)
        Try
            DB.Open()
            Command.ExecuteNonQuery()

            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.SYSTEM, ePOP.ALL
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("維幫助_內容", ex.Message, False)
        Finally
            DB.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets HelpUsed on every HelpTip row of one form. Clearing it here and then calling 維幫助_控制 or
    ''' 維幫助_內容 for the controls still present leaves HelpUsed=0 only on untouched rows, which
    ''' 除幫助_沒使用 then removes.
    ''' </summary>
    Public Sub 改幫助_使用(ByVal iFormID As Integer, ByVal bHelpUsed As Boolean, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim sbEagle As New StringBuilder

        sPopTitle = 譯句子("Correct HelpTip")
        pbSuccess = False

        ' FormID must be positive, so FormID 0 rows cannot be flagged through this method.
        If iFormID > 0 Then
            If 查存在(eTable.HELPTIP, 0, "", "", iFormID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) = True Then
                sbEagle.Append("UPDATE HelpTip SET ")
                sbEagle.Append("HelpUsed='" & fxBoolToBit(bHelpUsed) & "' ")
                sbEagle.Append("WHERE FormID=" & iFormID.ToString)

                DB = New SqlConnection(fxGetEagleString())
                Command = New SqlCommand(sbEagle.ToString(), DB)
                Try
                    DB.Open()
                    Command.ExecuteNonQuery()

                    pbSuccess = True
                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.SYSTEM, ePOP.ALL
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("改幫助_使用", ex.Message, False)
                Finally
                    DB.Close()
                End Try
            Else
                MessageBox.Show("FormID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        Else
            MessageBox.Show("FormID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub

    ''' <summary>
    ''' Removes rows not marked as used, plus FormID 0 rows that are not common help.
    ''' </summary>
    Public Sub 除幫助_沒使用( _
                Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim Command As SqlCommand
        Dim DB As SqlConnection

        sPopTitle = 譯句子("Delete Form")
        pbSuccess = False

        ' 查幫助_含沒使用 tests the same WHERE condition. It also returns False on a query error, so an
        ' error box there is followed by this Stop box and no delete.
        If 查幫助_含沒使用() = False Then
            MessageBox.Show("Unuse Help Tip NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If

        ' The parentheses keep the FormID/CommonHelp test together: a row goes if HelpUsed=0, or
        ' if it has both FormID 0 and CommonHelp 0.
        selEagle = "DELETE FROM HelpTip WHERE HelpUsed=0 OR (FormID=0 AND CommonHelp=0)"

        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            Command.ExecuteNonQuery()

            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.SYSTEM, ePOP.ALL
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("除幫助_沒使用", ex.Message, False)
        Finally
            DB.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the non-common rows for a control name on every form, leaving any row with
    ''' CommonHelp set.
    ''' </summary>
    Public Sub 除幫助_重複通用(ByVal sControlName As String, _
                        Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        Dim Command As SqlCommand
        Dim DB As SqlConnection

        sPopTitle = 譯句子("Delete HelpTip")
        pbSuccess = False

        ' Replace doubles single quotes so the name fits inside the N'' literal.
        selEagle = "DELETE FROM HelpTip WHERE ControlName= N'" & Replace(sControlName, "'", "''") & "' AND CommonHelp=0"

        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            Command.ExecuteNonQuery()

            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.SYSTEM, ePOP.ALL
                    MsgBox(ex.Message, , sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("除幫助_重複通用", ex.Message, False)
        Finally
            DB.Close()
        End Try
    End Sub

    '-------------------------------------------------------------------------------------
    'SELECT
    '-------------------------------------------------------------------------------------

    Public Sub 讀幫助(ByVal sFormFile As String, ByVal sControlName As String)

        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim DR As SqlDataReader
        Dim selEagle As String
        Dim iFormID As Integer

        ' Cleared first, as in 讀報告, so callers must rely on pbDataRead rather than empty strings.
        psHelpTipTitle = ""                             '-- Show Help Tip Title         
        psHelpTipNote = ""                              '-- Show Help Tip Note
        pbDataRead = False

        ' HelpTip is keyed by FormID and ControlName, so the form file is first turned into a
        ' FormID through 取證.
        iFormID = 取證(eTable.FORM, sFormFile, "", 0, 0, 0, 0, #1/1/2000#)

        selEagle = "SELECT HelpTitle, HelpNote " & _
                            "FROM HelpTip " & _
                            "WHERE FormID= " & iFormID.ToString & _
                            " AND ControlName= N'" & Trim(sControlName).Replace("'", "''") & "' "
        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            DR = Command.ExecuteReader

            If DR.Read() Then
                With DR
                    ' A NULL title or note makes GetString throw; the catch shows a box and
                    ' pbDataRead stays False.
                    psHelpTipTitle = .GetString(0)
                    psHelpTipNote = .GetString(1)
                End With
                pbDataRead = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Read Help Tip"))
        Finally
            DB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Reads HelpTip.xml relative to the current working directory. A missing file returns the
    ''' empty DataSet named "Help Tip", and a read error returns the DataSet as it stands, so the
    ''' result is never Nothing.
    ''' </summary>
    Public Function 讀幫助XML() As DataSet
        Dim dtsHelpTip As New DataSet("Help Tip")

        If IO.File.Exists("HelpTip.xml") = False Then
            Return dtsHelpTip
        End If
        Try
            dtsHelpTip.ReadXml("HelpTip.xml")
            Return dtsHelpTip
        Catch ex As Exception
            Return dtsHelpTip
        End Try
    End Function

    ''' <summary>
    ''' Reports whether a control counts as common help, reading the Language table rather than
    ''' HelpTip. No matching row and a failed query both return True, which makes the 維幫助 methods
    ''' skip the control.
    ''' </summary>
    Public Function 取幫助_共用(ByVal sControlName As String) As Boolean
        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim DR As SqlDataReader
        Dim selEagle As String

        selEagle = "SELECT CommonHelp " & _
                            "FROM Language " & _
                            "WHERE ControlName= N'" & sControlName.Replace("'", "''").Trim & "' "
        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            DR = Command.ExecuteReader
            If DR.Read() Then
                ' GetBoolean reads the bit column; a NULL there would throw and land in the catch,
                ' which also returns True.
                Return DR.GetBoolean(0)
            Else
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Get Common Help"))
            Return True
        Finally
            DB.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns help rows from vHelpTip in table dtHelpTip of a DataSet named from the version
    ''' value, e.g. 3 gives "BSHelpTip_3"; Nothing on error.
    ''' </summary>
    Public Function 選幫助_有內容(ByVal sFormFile As String, ByVal iVerValue As Integer) As DataSet

        Dim adtHelpTip As SqlDataAdapter
        Dim dtsHelpTip As DataSet
        Dim DB As New SqlConnection(fxGetEagleString())
        Dim selEagle As String

        ' SQL binds AND before OR, so with a form file the filter is (has content AND FormID =
        ' that form) OR FormID=0; FormID 0 rows come back even with no title or note. Without a
        ' form file, it is content on any form plus all FormID 0 rows.
        If sFormFile.Trim <> "" Then
            selEagle = "SELECT FormFile, ControlName, HelpTitle, HelpNote FROM vHelpTip WHERE (HelpTitle<>'' OR HelpNote<>'') AND FormID= " & 取證(eTable.FORM, sFormFile, "", 0, 0, 0, 0, #1/1/2000#).ToString & " OR FormID=0 "
        Else
            selEagle = "SELECT FormFile, ControlName, HelpTitle, HelpNote FROM vHelpTip WHERE (HelpTitle<>'' OR HelpNote<>'') OR FormID=0 "
        End If

        adtHelpTip = New SqlDataAdapter(selEagle, DB)
        dtsHelpTip = New DataSet("BSHelpTip_" & iVerValue.ToString)
        Try
            adtHelpTip.Fill(dtsHelpTip, "dtHelpTip")
            Return dtsHelpTip
        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Select Help Tip with content"))
            Return Nothing
        Finally
            DB.Close()
        End Try
    End Function

    ''' <summary>
    ''' True when at least one row meets the delete condition of 除幫助_沒使用; TOP 1 stops the scan at
    ''' the first match. Errors return False.
    ''' </summary>
    Public Function 查幫助_含沒使用() As Boolean
        Dim Command As SqlCommand
        Dim DB As SqlConnection
        Dim DR As SqlDataReader
        Dim selEagle As String

        selEagle = "SELECT TOP 1 FormID FROM HelpTip WHERE HelpUsed=0 OR (FormID=0 AND CommonHelp=0) "
        DB = New SqlConnection(fxGetEagleString())
        Command = New SqlCommand(selEagle, DB)
        Try
            DB.Open()
            DR = Command.ExecuteReader
            If DR.Read() Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, , 譯句子("Check Common Help never use"))
            Return False
        Finally
            DB.Close()
        End Try

    End Function

#End Region


End Class
