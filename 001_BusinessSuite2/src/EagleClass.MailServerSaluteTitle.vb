' Adds, corrects and deletes rows in the ReportType, MailServer, Salute, Gender and JobTitle
' tables of the database reached through fxGetEagleString. Each method first resets the
' class-level pbSuccess to False and checks its input, then runs at most one SQL statement on a
' new SqlConnection that a Finally block closes. The add methods leave the new or already existing
' row's ID in piMailServerID, piSaluteID or piTitleID, so callers read those fields, and
' pbSuccess, after the call returns. Failed SQL goes through ePopMessage: ALL and SYSTEM show a
' MsgBox and then log, THROW_EX rethrows before logging, and any other value only logs.
Imports System.Data.SqlClient

Partial Public Class EagleClass

#Region "關報告類別夾方法"

    ''' <summary>
    ''' Deletes one ReportType row by ID. A zero ID is rejected with a message, and an ID that 查已使用
    ''' reports as used is refused. The DELETE runs only for a nonzero ID that passes that check,
    ''' and negative IDs are not rejected here.
    ''' </summary>
    Public Sub 刪報告類別(ByVal iReportTypeID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        ' sPopTitle is a class-level field that each method overwrites, so it holds the caption of
        ' the operation called last.
        sPopTitle = 譯句子("Delete ReportType")

        ' Reset before any check so that no exit path, including the validation messages below,
        ' leaves a True from an earlier call.
        pbSuccess = False

        If iReportTypeID = 0 Then
            MessageBox.Show("ReportTypeID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If Not 查已使用(eTable.REPORTTYPE, iReportTypeID) Then

                ' The ID is an Integer, so its ToString gives only digits and an optional minus
                ' sign.
                selEagle = "DELETE FROM ReportType WHERE ReportTypeID=" & iReportTypeID.ToString

                ' A new connection per call. The Finally below closes it after success, after a
                ' logged failure, and when THROW_EX rethrows.
                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(selEagle, conn)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    ' Set as soon as ExecuteNonQuery returns, even when no row matched the ID.
                    pbSuccess = True

                Catch ex As Exception
                    ' ALL and SYSTEM show the message. THROW_EX rethrows at once, so the log call
                    ' after this Select never runs in that mode. Any other value shows nothing and
                    ' only logs.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("刪報告類別", ex.Message, False)

                Finally
                    conn.Close()
                End Try

            Else
                ' This message and the zero-ID message are shown whatever ePopMessage is, and
                ' neither raises an exception.
                MessageBox.Show(譯整段句子("Report Type") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub

#End Region

#Region "電郵伺服器"

    ''' <summary>
    ''' Adds a mail server unless 取證 already returns an ID for this name, URL and port.
    ''' piMailServerID ends as the inserted ID, as the found ID, or as -1 when the insert fails or
    ''' the name or URL is blank.
    ''' </summary>
    Public Sub 增電郵伺服器(ByVal sMailServerName As String, ByVal iurlMailServerURL As String, ByVal iPortNo As Integer, ByVal bEnableSSL As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add MailServer")

        ' -1 is set before validation, so a blank input also leaves -1 rather than a stale ID.
        piMailServerID = -1

        pbSuccess = False

        ' Checked after trimming, so "   " counts as blank. 取證 receives the untrimmed strings,
        ' while the parameters below store the trimmed ones.
        If sMailServerName.Trim <> "" And iurlMailServerURL.Trim <> "" Then
            piMailServerID = 取證(eTable.MAILSERVER, sMailServerName, iurlMailServerURL, iPortNo, 0, 0, 0, #1/1/2000#)

            ' A negative result means no match was returned, so a fresh ID is allocated. Any other
            ' value is kept as the ID.
            If piMailServerID < 0 Then
                ' The next ID from 取下證 is raised to at least 101. A return of 5 gives the new row
                ' 101, and a return of 150 gives 150.
                piMailServerID = Math.Max(取下證(eTable.MAILSERVER, 0, eGetInteger.LEAD_ID), 101)

                Dim sqlStr As New Text.StringBuilder
                ' Name and URL go in as parameters. The ID, the port and the fxBoolToBit result
                ' are written into the text as quoted literals.
                sqlStr.Append("INSERT INTO MailServer (MailServerID, MailServerName, MailServerURL, PortNo, EnableSSL) VALUES ")
                sqlStr.Append("('" & piMailServerID.ToString & "', ")
                sqlStr.Append("@MailServerName, ")
                sqlStr.Append("@MailServerURL, ")
                sqlStr.Append("'" & iPortNo.ToString & "', ")
                sqlStr.Append("'" & fxBoolToBit(bEnableSSL) & "')")

                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(sqlStr.ToString, conn)
                cmd.Parameters.AddWithValue("@MailServerName", sMailServerName.Trim)
                cmd.Parameters.AddWithValue("@MailServerURL", iurlMailServerURL.Trim)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    pbSuccess = True

                Catch ex As Exception
                    ' Cleared before the Select so that piMailServerID does not keep an ID whose
                    ' row was never inserted, including when THROW_EX rethrows.
                    piMailServerID = -1

                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("增電郵伺服器", ex.Message, False)

                Finally
                    conn.Close()
                End Try

            Else
                ' A match found by 取證 counts as success without any write, and piMailServerID
                ' already holds that ID.
                pbSuccess = True
            End If
        Else
            ' Unlike the SQL failure path, this message ignores ePopMessage. It appears even under
            ' THROW_EX, and no exception is raised.
            MessageBox.Show(譯整段句子("Mail Server") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Updates a mail server in place. The ID must be positive and both strings non-blank. The
    ''' first 查存在 call, with empty name and URL, must find the ID. The second call, with the new
    ''' name, URL and port, must return False. Otherwise a message is shown and pbSuccess stays
    ''' False. bEnableSSL is passed to neither check.
    ''' </summary>
    Public Sub 改電郵伺服器(ByVal iMailServerID As Integer, ByVal sMailServerName As String, ByVal iurlMailServerURL As String, ByVal iPortNo As Integer, ByVal bEnableSSL As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct MailServer")

        pbSuccess = False

        If iMailServerID > 0 And sMailServerName.Trim <> "" And iurlMailServerURL.Trim <> "" Then
            If 查存在(eTable.MAILSERVER, iMailServerID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.MAILSERVER, iMailServerID, sMailServerName, iurlMailServerURL, iPortNo, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    Dim sqlStr As New Text.StringBuilder
                    sqlStr.Append("UPDATE MailServer SET ")

                    sqlStr.Append("MailServerName= @MailServerName, ")
                    sqlStr.Append("MailServerURL= @MailServerURL, ")
                    sqlStr.Append("PortNo='" & iPortNo.ToString & "', ")
                    sqlStr.Append("EnableSSL='" & fxBoolToBit(bEnableSSL) & "' ")
                    ' Only the row with the ID checked above is changed. The name and URL are
                    ' stored trimmed, as in the insert.
                    sqlStr.Append("WHERE MailServerID=" & iMailServerID.ToString)

                    Dim conn As New SqlConnection(fxGetEagleString)
                    Dim cmd As New SqlCommand(sqlStr.ToString, conn)
                    cmd.Parameters.AddWithValue("@MailServerName", sMailServerName.Trim)
                    cmd.Parameters.AddWithValue("@MailServerURL", iurlMailServerURL.Trim)

                    Try
                        conn.Open()
                        cmd.ExecuteNonQuery()

                        pbSuccess = True

                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select

                        加程式錯誤至文件檔("改電郵伺服器", ex.Message, False)

                    Finally
                        conn.Close()
                    End Try
                Else
                    ' The message shows the values as the caller passed them, untrimmed.
                    MessageBox.Show(譯整段句子("Mail Server") & " '" & sMailServerName & "' / '" & iurlMailServerURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' Reached when the first 查存在 call does not find the ID.
                MessageBox.Show("MailServerID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Mail Server") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Deletes a mail server by ID. Any nonzero ID, negative ones included, reaches the DELETE. No
    ''' 查已使用 check runs first, unlike the ReportType and Salute deletes.
    ''' </summary>
    Public Sub 刪電郵伺服器(ByVal iMailServerID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        sPopTitle = 譯句子("Delete MailServer")

        pbSuccess = False

        If iMailServerID <> 0 Then

            ' selEagle is a class-level field, so the SQL text stays there after the call.
            selEagle = "DELETE FROM MailServer WHERE MailServerID=" & iMailServerID.ToString

            Dim conn As New SqlConnection(fxGetEagleString)
            Dim cmd As New SqlCommand(selEagle, conn)

            Try
                conn.Open()
                cmd.ExecuteNonQuery()

                pbSuccess = True

            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, , sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select

                加程式錯誤至文件檔("刪電郵伺服器", ex.Message, False)

            Finally
                conn.Close()
            End Try

        Else
            ' A zero ID is the only value rejected, and this message ignores ePopMessage.
            MessageBox.Show("MailServerID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Writes a mail server under an ID chosen by the caller. If 查存在 finds the ID, the row is
    ''' updated. Otherwise a row is inserted with exactly that ID. There is no duplicate-name check,
    ''' no 101 floor and no range check on the ID, and piMailServerID is not set.
    ''' </summary>
    Public Sub 同電郵伺服器(ByVal iMailServerID As Integer, ByVal sMailServerName As String, ByVal iurlMailServerURL As String, ByVal iPortNo As Integer, ByVal bEnableSSL As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Maintain MailServer")

        pbSuccess = False

        If sMailServerName.Trim <> "" And iurlMailServerURL.Trim <> "" Then
            ' Only the ID decides between update and insert. The name, URL and port are not passed
            ' to this check.
            If 查存在(eTable.MAILSERVER, iMailServerID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' The same UPDATE as in 改電郵伺服器, built as one string in selEagle instead of a
                ' StringBuilder.
                selEagle = "UPDATE MailServer SET MailServerName= @MailServerName, " _
                & "MailServerURL= @MailServerURL, " _
                & "PortNo= '" & iPortNo.ToString & "', " _
                & "EnableSSL='" & fxBoolToBit(bEnableSSL) & "' WHERE MailServerID=" & iMailServerID.ToString

                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(selEagle, conn)
                cmd.Parameters.AddWithValue("@MailServerName", sMailServerName.Trim)
                cmd.Parameters.AddWithValue("@MailServerURL", iurlMailServerURL.Trim)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    pbSuccess = True

                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("維電郵伺服器 UPDATE", ex.Message, False)

                Finally
                    conn.Close()
                End Try

            Else
                ' Insert branch: the caller's ID is sent as given, so 0 or a negative ID is also
                ' written if the database accepts it.
                selEagle = "INSERT INTO MailServer (MailServerID, MailServerName, MailServerURL, PortNo, EnableSSL) VALUES ('" & iMailServerID.ToString & "', @MailServerName, @MailServerURL, '" & iPortNo.ToString & "', '" & fxBoolToBit(bEnableSSL) & "')"

                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(selEagle, conn)
                cmd.Parameters.AddWithValue("@MailServerName", sMailServerName.Trim)
                cmd.Parameters.AddWithValue("@MailServerURL", iurlMailServerURL.Trim)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    pbSuccess = True

                Catch ex As Exception
                    ' The log entry after this Select is tagged INSERT, which tells it apart from
                    ' the UPDATE branch's entries.
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("維電郵伺服器 INSERT", ex.Message, False)

                Finally
                    conn.Close()
                End Try
            End If
        Else
            MessageBox.Show(譯整段句子("Mail Server") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region

#Region "尊稱資料表"

    ''' <summary>
    ''' Adds a salute name, reusing the ID that 取證 returns when it is not negative. piSaluteID ends
    ''' as the new or found ID, -1 when the insert fails, or 0 when the name is blank, so a caller
    ''' can tell blank input from a failed write.
    ''' </summary>
    Public Sub 增尊稱(ByVal sSaluteName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Salute")

        piSaluteID = -1

        pbSuccess = False

        If sSaluteName.Trim <> "" Then
            piSaluteID = 取證(eTable.SALUTE, sSaluteName, "", 0, 0, 0, 0, #1/1/2000#)

            If piSaluteID < 0 Then
                ' The ID from 取下證 is used as is, with no 101 floor like the one for mail servers.
                piSaluteID = 取下證(eTable.SALUTE, 0, eGetInteger.LEAD_ID)

                selEagle = "INSERT INTO Salute (SaluteID, SaluteName) VALUES ('" & piSaluteID.ToString & "', @SaluteName)"

                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(selEagle, conn)
                cmd.Parameters.AddWithValue("@SaluteName", sSaluteName.Trim)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    pbSuccess = True

                Catch ex As Exception
                    ' Cleared before the Select so that a rethrown failure also leaves -1.
                    piSaluteID = -1

                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("增尊稱", ex.Message, False)

                Finally
                    conn.Close()
                End Try

            Else
                ' Existing name: success without an insert, and piSaluteID holds the found ID.
                pbSuccess = True
            End If
        Else
            ' 0, not -1, marks blank input.
            piSaluteID = 0

            ' Only ALL shows this message. SYSTEM and THROW_EX return silently with pbSuccess
            ' False and piSaluteID 0.
            If ePopMessage = ePOP.ALL Then _
                MessageBox.Show(譯整段句子("Title Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Renames a salute with the same guard order as 改電郵伺服器: a positive ID and a non-blank name,
    ''' the ID must be found, and the second 查存在 call with the new name must return False.
    ''' </summary>
    Public Sub 改尊稱(ByVal iSaluteID As Integer, ByVal sSaluteName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Salute")

        pbSuccess = False

        If iSaluteID > 0 And sSaluteName.Trim <> "" Then
            If 查存在(eTable.SALUTE, iSaluteID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                ' When this call returns True, the rename is refused with the "existed" message
                ' and nothing is written.
                If Not 查存在(eTable.SALUTE, iSaluteID, sSaluteName, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    selEagle = "UPDATE Salute SET SaluteName= @SaluteName WHERE SaluteID=" & iSaluteID.ToString

                    Dim conn As New SqlConnection(fxGetEagleString)
                    Dim cmd As New SqlCommand(selEagle, conn)
                    cmd.Parameters.AddWithValue("@SaluteName", sSaluteName.Trim)

                    Try
                        conn.Open()
                        cmd.ExecuteNonQuery()

                        pbSuccess = True

                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select

                        加程式錯誤至文件檔("改尊稱", ex.Message, False)

                    Finally
                        conn.Close()
                    End Try
                Else
                    MessageBox.Show(譯整段句子("Title") & " '" & sSaluteName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("SaluteID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Title") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Deletes a salute once 查已使用 clears it. The zero-ID and in-use messages are shown whatever
    ''' ePopMessage is, and negative IDs pass the zero check.
    ''' </summary>
    Public Sub 刪尊稱(ByVal iSaluteID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Delete Salute")

        pbSuccess = False

        If iSaluteID <> 0 Then
            If Not 查已使用(eTable.SALUTE, iSaluteID) Then
                selEagle = "DELETE FROM Salute WHERE SaluteID=" & iSaluteID.ToString

                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(selEagle, conn)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    ' As with the other deletes, True only means the statement ran without error,
                    ' not that a row was removed.
                    pbSuccess = True

                Catch ex As Exception
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("刪尊稱", ex.Message, False)

                Finally
                    conn.Close()
                End Try

            Else
                MessageBox.Show(譯整段句子("Title") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("SaluteID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region

#Region "性別資料表"

    ''' <summary>
    ''' Renames a gender with the same guards as 改尊稱. It is the only Gender method here, so rows in
    ''' that table are neither added nor deleted by this code.
    ''' </summary>
    Public Sub 改姓別(ByVal iGenderID As Integer, ByVal sGenderName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Gender")

        pbSuccess = False

        If iGenderID > 0 And sGenderName.Trim <> "" Then
            If 查存在(eTable.GENDER, iGenderID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.GENDER, iGenderID, sGenderName, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    ' The name is parameterised and stored trimmed. The ID has already been
                    ' checked to be positive and to exist.
                    selEagle = "UPDATE Gender SET GenderName= @GenderName WHERE GenderID=" & iGenderID.ToString

                    Dim conn As New SqlConnection(fxGetEagleString)
                    Dim cmd As New SqlCommand(selEagle, conn)
                    cmd.Parameters.AddWithValue("@GenderName", sGenderName.Trim)

                    Try
                        conn.Open()
                        cmd.ExecuteNonQuery()

                        pbSuccess = True

                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select

                        加程式錯誤至文件檔("改姓別", ex.Message, False)

                    Finally
                        conn.Close()
                    End Try
                Else
                    ' Reached when 查存在 returns True for the new name with this ID.
                    MessageBox.Show(譯整段句子("Gender") & " '" & sGenderName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("GenderID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Gender") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region

#Region "頭銜資料表"

    ''' <summary>
    ''' Adds a job title to the JobTitle table in the same way as 增尊稱. piTitleID ends as the new or
    ''' found ID, -1 on a failed insert, or 0 for a blank name.
    ''' </summary>
    Public Sub 增頭銜(ByVal sTitleName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Add Title")

        piTitleID = -1

        pbSuccess = False

        If sTitleName.Trim <> "" Then
            piTitleID = 取證(eTable.JOBTITLE, sTitleName, "", 0, 0, 0, 0, #1/1/2000#)

            If piTitleID < 0 Then
                ' As for salutes, the ID from 取下證 is used with no minimum applied.
                piTitleID = 取下證(eTable.JOBTITLE, 0, eGetInteger.LEAD_ID)

                selEagle = "INSERT INTO JobTitle (TitleID, TitleName) VALUES ('" & piTitleID.ToString & "', @TitleName)"

                Dim conn As New SqlConnection(fxGetEagleString)
                Dim cmd As New SqlCommand(selEagle, conn)
                cmd.Parameters.AddWithValue("@TitleName", sTitleName.Trim)

                Try
                    conn.Open()
                    cmd.ExecuteNonQuery()

                    pbSuccess = True

                Catch ex As Exception
                    ' Cleared before the Select so that piTitleID is -1 even when the exception is
                    ' rethrown.
                    piTitleID = -1

                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, , sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select

                    加程式錯誤至文件檔("增頭銜", ex.Message, False)

                Finally
                    conn.Close()
                End Try

            Else
                ' A name that 取證 already matched counts as success, with piTitleID holding that
                ' ID.
                pbSuccess = True
            End If
        Else
            piTitleID = 0

            ' Shown only under ALL. Other modes just leave pbSuccess False and piTitleID 0.
            If ePopMessage = ePOP.ALL Then _
                MessageBox.Show(譯整段句子("Job Title") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Renames a job title, writing the TitleName column of the TitleID row, with the same three
    ''' guards as 改尊稱.
    ''' </summary>
    Public Sub 改頭銜(ByVal iTitleID As Integer, ByVal sTitleName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
        sPopTitle = 譯句子("Correct Title")

        pbSuccess = False

        If iTitleID > 0 And sTitleName.Trim <> "" Then
            If 查存在(eTable.JOBTITLE, iTitleID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                If Not 查存在(eTable.JOBTITLE, iTitleID, sTitleName, "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                    ' Runs only after both 查存在 checks pass, so the ID is positive and known.
                    selEagle = "UPDATE JobTitle SET TitleName= @TitleName WHERE TitleID=" & iTitleID.ToString

                    Dim conn As New SqlConnection(fxGetEagleString)
                    Dim cmd As New SqlCommand(selEagle, conn)
                    cmd.Parameters.AddWithValue("@TitleName", sTitleName.Trim)

                    Try
                        conn.Open()
                        cmd.ExecuteNonQuery()

                        pbSuccess = True

                    Catch ex As Exception
                        Select Case ePopMessage
                            Case ePOP.ALL, ePOP.SYSTEM
                                MsgBox(ex.Message, , sPopTitle)
                            Case ePOP.THROW_EX
                                Throw ex
                        End Select

                        加程式錯誤至文件檔("改頭銜", ex.Message, False)

                    Finally
                        conn.Close()
                    End Try
                Else
                    ' This message and the two below ignore ePopMessage and raise no exception, so
                    ' THROW_EX callers must read pbSuccess to detect them.
                    MessageBox.Show(譯整段句子("Job Title") & " '" & sTitleName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("TitleID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show(譯整段句子("Job Title") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region


End Class
