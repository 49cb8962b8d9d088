' Adds, renames and removes rows in the Department, Category and Field tables, adds and renames
' Country rows, and removes JobTitle rows, each through one SQL Server command on a connection
' opened from fxGetEagleString and closed in a Finally block. Every method first sets the dialog
' caption sPopTitle and clears pbSuccess, then checks its input; edits and deletes also check the
' row with 查存在 or 查已使用 before any SQL runs. The command text is built in the shared selEagle
' field, with names passed as parameters and integer IDs written into the text. Callers read
' pbSuccess after a call, and after an add they read piDepartmentID, piCategoryID, piFieldID or
' piCountryID for the resulting ID. The ePopMessage argument decides whether a database error is
' shown in a message box, rethrown to the caller, or only logged through 加程式錯誤至文件檔.
Imports BusinessSuite2.CommonClass
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D


Partial Public Class EagleClass


    '****** Eagle BEGIN ******    *****    *****    *****    *****    *****    *****

    ''******************************************************************************************************
    ''**訂正移除標題
    ''******************************************************************************************************
    Public Sub 刪頭銜(ByVal iTitleID As Integer, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' The caption comes from 譯句子 applied to the English action text, and pbSuccess is cleared
        ' before validation so every early exit below leaves it False; callers check it since the
        ' Sub returns nothing.
        sPopTitle = 譯句子("Delete Title")
        Me.pbSuccess = False
        ' Only an ID of exactly zero is stopped here, and this dialog is shown whatever
        ' ePopMessage asks for.
        If iTitleID = 0 Then
            MessageBox.Show("TitleID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        ElseIf Me.查已使用(EagleClass.eTable.JOBTITLE, iTitleID) Then
            ' Reached when 查已使用 reports the title ID as in use; the delete is refused before any
            ' SQL is built, so no connection is opened.
            MessageBox.Show(譯整段句子("Job Title") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If
        ' An Integer's ToString yields only digits and an optional minus sign, so the ID goes
        ' straight into the text, e.g. 12 gives DELETE FROM JobTitle WHERE TitleID=12.
        selEagle = "DELETE FROM JobTitle WHERE TitleID=" & iTitleID.ToString
        ' A new connection per call; the Finally block closes it after success, after a handled
        ' error and when the error is rethrown.
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            ' Set once the command runs without an exception; the affected-row count from
            ' ExecuteNonQuery is not checked, so a TitleID with no row still reports success.
            Me.pbSuccess = True
        Catch ex As System.Exception
            ' ALL and SYSTEM show the database message and then fall through to the log call;
            ' THROW_EX rethrows at once, so the log call is skipped; any other ePOP value shows
            ' nothing and only logs. pbSuccess stays False in each case.
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            ' The method name is passed as the first argument together with the exception text.
            Me.加程式錯誤至文件檔("刪頭銜", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**增部門
    ''******************************************************************************************************
    Public Sub 增部門(ByVal sDepartmentName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' piDepartmentID starts at -1, which is what a caller sees after a failed insert; a blank
        ' name sets it to 0 instead, so the two outcomes can be told apart.
        sPopTitle = 譯句子("Add Department")
        Me.piDepartmentID = -1
        Me.pbSuccess = False
        ' Whitespace-only names count as blank, e.g. "   " trims to "" and goes to the Else
        ' branch.
        If Not sDepartmentName.Trim = "" Then
            ' The name is passed to 取證 first; a result of 0 or more is kept as the department ID
            ' and ends the call as a success without inserting, so adding a name that 取證 resolves
            ' is not an error. Example: if 取證 returns 4, piDepartmentID is 4 and pbSuccess is
            ' True.
            piDepartmentID = Me.取證(EagleClass.eTable.DEPARTMENT, sDepartmentName, "", 0, 0, 0, 0, #1/1/2000#)
            If Me.piDepartmentID >= 0 Then
                Me.pbSuccess = True
                Exit Sub
            End If
            ' Only reached when 取證 returned a negative value; the new row's ID comes from 取下證 and
            ' is written into the INSERT text, e.g. 9 gives VALUES ('9', @DepartmentName).
            Me.piDepartmentID = Me.取下證(EagleClass.eTable.DEPARTMENT, 0, EagleClass.eGetInteger.LEAD_ID)
            selEagle = "INSERT INTO Department (DepartmentID, DepartmentName) VALUES ('" _
                        & Me.piDepartmentID.ToString & "', @DepartmentName)"
            Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
            Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
            ' The stored name is the trimmed input, so "  Sales " is saved as "Sales".
            cmdEagle.Parameters.AddWithValue("@DepartmentName", sDepartmentName.Trim)
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                Me.pbSuccess = True
            Catch ex As System.Exception
                ' Resets the ID taken from 取下證 so a failed insert leaves -1 rather than an ID with
                ' no row behind it.
                Me.piDepartmentID = -1
                Select Case ePopMessage
                    Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case EagleClass.ePOP.THROW_EX
                        Throw ex
                End Select
                ' Logged only when the error was not rethrown.
                Me.加程式錯誤至文件檔("增部門", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            ' Zero marks the blank-name case; unlike the rename and delete methods, the warning
            ' here appears only when ePopMessage is ALL.
            Me.piDepartmentID = 0
            If ePopMessage = EagleClass.ePOP.ALL Then
                MessageBox.Show(譯整段句子("Department") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    ''******************************************************************************************************
    ''**訂正部門
    ''******************************************************************************************************
    Public Sub 改部門(ByVal iDepartmentID As Integer, _
                        ByVal sDepartmentName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' pbSuccess becomes True only after the UPDATE runs without an exception; each validation
        ' exit below leaves it False.
        sPopTitle = 譯句子("Correct Department")
        Me.pbSuccess = False
        ' A zero or negative ID and a blank name share one message; these validation dialogs
        ' appear regardless of ePopMessage.
        If iDepartmentID <= 0 Or sDepartmentName.Trim = "" Then
            MessageBox.Show(譯整段句子("Department") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Not Me.查存在(eTable.DEPARTMENT, iDepartmentID, "", "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' Shown when 查存在, given the ID with an empty name, returns False; the ID is checked
            ' before the new name so a missing row is reported first.
            MessageBox.Show("DepartmentID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Me.查存在(eTable.DEPARTMENT, iDepartmentID, sDepartmentName, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' Shown when 查存在 returns True for the ID together with the new name; the update is
            ' then skipped and the dialog quotes the name as typed.
            MessageBox.Show(譯整段句子("Department") & " '" & sDepartmentName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The name is bound as a parameter while the ID, already known to be positive, is placed
        ' in the text, e.g. ID 3 gives WHERE DepartmentID=3.
        selEagle = "UPDATE Department SET DepartmentName= @DepartmentName" _
                    & " WHERE DepartmentID=" & iDepartmentID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        ' As in the add, the trimmed name is what gets stored.
        cmdEagle.Parameters.AddWithValue("@DepartmentName", sDepartmentName.Trim)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            Me.pbSuccess = True
        Catch ex As System.Exception
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("改部門", ex.Message, False)
        Finally
            ' Runs even when THROW_EX rethrows, so the connection is closed before the caller sees
            ' the exception.
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**訂正移除部門
    ''******************************************************************************************************
    Public Sub 刪部門(ByVal iDepartmentID As Integer, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Same pattern as the JobTitle delete, acting on the Department table.
        sPopTitle = 譯句子("Delete Department")
        Me.pbSuccess = False
        ' Only zero is rejected; a negative ID goes on to 查已使用 and, if that returns False, to the
        ' DELETE.
        If iDepartmentID = 0 Then
            MessageBox.Show("DepartmentID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        ElseIf Me.查已使用(EagleClass.eTable.DEPARTMENT, iDepartmentID) Then
            ' The usage check runs before the DELETE, so a department 查已使用 reports as referenced
            ' is refused with a dialog and never reaches the database.
            MessageBox.Show(譯整段句子("Department") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If
        ' Example: ID 7 gives DELETE FROM Department WHERE DepartmentID=7.
        selEagle = "DELETE FROM Department WHERE DepartmentID=" & iDepartmentID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            ' pbSuccess reports that the command ran, not how many rows it removed.
            Me.pbSuccess = True
        Catch ex As System.Exception
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("刪部門", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**增種類
    ''******************************************************************************************************
    Public Sub 增種類(ByVal sCategoryName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Same resolve-or-insert flow as the department add, acting on the Category table and
        ' piCategoryID.
        sPopTitle = 譯句子("Add Category")
        Me.piCategoryID = -1
        Me.pbSuccess = False
        If Not sCategoryName.Trim = "" Then
            ' Because the test is >= 0, a 取證 result of 0 also counts as found: piCategoryID
            ' becomes 0, pbSuccess True, and nothing is inserted.
            piCategoryID = Me.取證(EagleClass.eTable.CATEGORY, sCategoryName, "", 0, 0, 0, 0, #1/1/2000#)
            If Me.piCategoryID >= 0 Then
                Me.pbSuccess = True
                Exit Sub
            End If
            ' New ID from 取下證, e.g. 15 gives INSERT INTO Category (CategoryID, CategoryName)
            ' VALUES ('15', @CategoryName).
            Me.piCategoryID = Me.取下證(EagleClass.eTable.CATEGORY, 0, EagleClass.eGetInteger.LEAD_ID)
            selEagle = "INSERT INTO Category (CategoryID, CategoryName) VALUES ('" _
                        & Me.piCategoryID.ToString & "', @CategoryName)"
            Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
            Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
            cmdEagle.Parameters.AddWithValue("@CategoryName", sCategoryName.Trim)
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                Me.pbSuccess = True
            Catch ex As System.Exception
                ' Back to -1 after a failed insert, matching the value set at entry.
                Me.piCategoryID = -1
                Select Case ePopMessage
                    Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case EagleClass.ePOP.THROW_EX
                        Throw ex
                End Select
                Me.加程式錯誤至文件檔("增種類", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            ' Blank name: piCategoryID 0, pbSuccess False, and a dialog only under ePOP.ALL;
            ' SYSTEM and THROW_EX stay silent and nothing is thrown.
            Me.piCategoryID = 0
            If ePopMessage = EagleClass.ePOP.ALL Then
                MessageBox.Show(譯整段句子("Category") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    ''******************************************************************************************************
    ''**訂正種類
    ''******************************************************************************************************
    Public Sub 改種類(ByVal iCategoryID As Integer, _
                        ByVal sCategoryName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Rename of a Category row, with the same two 查存在 checks as the department rename.
        sPopTitle = 譯句子("Correct Category")
        Me.pbSuccess = False
        ' Rejects e.g. iCategoryID = -2 or a name of "  " before any database call.
        If iCategoryID <= 0 Or sCategoryName.Trim = "" Then
            MessageBox.Show(譯整段句子("Category") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Not Me.查存在(eTable.CATEGORY, iCategoryID, "", "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' The first 查存在 call passes an empty name, so only the ID is checked.
            MessageBox.Show("CategoryID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Me.查存在(eTable.CATEGORY, iCategoryID, sCategoryName, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' The second call adds the new name; a True result blocks the rename.
            MessageBox.Show(譯整段句子("Category") & " '" & sCategoryName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Example: ID 5 gives UPDATE Category SET CategoryName= @CategoryName WHERE CategoryID=5.
        selEagle = "UPDATE Category SET CategoryName= @CategoryName" _
                    & " WHERE CategoryID=" & iCategoryID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        cmdEagle.Parameters.AddWithValue("@CategoryName", sCategoryName.Trim)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            Me.pbSuccess = True
        Catch ex As System.Exception
            ' A database error here leaves pbSuccess False; ALL and SYSTEM show ex.Message before
            ' it is logged.
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("改種類", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**訂正移除Category
    ''******************************************************************************************************
    Public Sub 刪種類(ByVal iCategoryID As Integer, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Delete of a Category row, guarded by the zero check and 查已使用.
        sPopTitle = 譯句子("Delete Category")
        Me.pbSuccess = False
        ' Only zero stops here; the dialog ignores ePopMessage.
        If iCategoryID = 0 Then
            MessageBox.Show("CategoryID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        ElseIf Me.查已使用(EagleClass.eTable.CATEGORY, iCategoryID) Then
            ' An in-use category is refused before any connection is created.
            MessageBox.Show(譯整段句子("Category") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If
        ' Example: ID 2 gives DELETE FROM Category WHERE CategoryID=2.
        selEagle = "DELETE FROM Category WHERE CategoryID=" & iCategoryID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            ' True even when no row had that ID, since the row count is ignored.
            Me.pbSuccess = True
        Catch ex As System.Exception
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("刪種類", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**增領域
    ''******************************************************************************************************
    Public Sub 增領域(ByVal sFieldName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Resolve-or-insert for the Field table; piFieldID carries the result back to the caller.
        sPopTitle = 譯句子("Add Field")
        Me.piFieldID = -1
        Me.pbSuccess = False
        If Not sFieldName.Trim = "" Then
            ' A 取證 result of 0 or more is taken as the field's ID, and the call ends without an
            ' INSERT.
            piFieldID = Me.取證(EagleClass.eTable.FIELD, sFieldName, "", 0, 0, 0, 0, #1/1/2000#)
            If Me.piFieldID >= 0 Then
                Me.pbSuccess = True
                Exit Sub
            End If
            ' With 取下證 returning 21, the command becomes INSERT INTO Field (FieldID, FieldName)
            ' VALUES ('21', @FieldName).
            Me.piFieldID = Me.取下證(EagleClass.eTable.FIELD, 0, EagleClass.eGetInteger.LEAD_ID)
            selEagle = "INSERT INTO Field (FieldID, FieldName) VALUES ('" _
                        & Me.piFieldID.ToString & "', @FieldName)"
            Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
            Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
            ' The trimmed name is bound as the parameter value.
            cmdEagle.Parameters.AddWithValue("@FieldName", sFieldName.Trim)
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                Me.pbSuccess = True
            Catch ex As System.Exception
                ' A failed insert resets piFieldID to -1 before the error is shown, rethrown or
                ' logged.
                Me.piFieldID = -1
                Select Case ePopMessage
                    Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case EagleClass.ePOP.THROW_EX
                        Throw ex
                End Select
                Me.加程式錯誤至文件檔("增領域", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            ' Blank input leaves piFieldID at 0 and pbSuccess False.
            Me.piFieldID = 0
            If ePopMessage = EagleClass.ePOP.ALL Then
                MessageBox.Show(譯整段句子("Field") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    ''******************************************************************************************************
    ''**訂正領域
    ''******************************************************************************************************
    Public Sub 改領域(ByVal iFieldID As Integer, _
                        ByVal sFieldName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Rename of a Field row; the validation order is positive ID and non-blank name, then row
        ' exists, then new name not already matched.
        sPopTitle = 譯句子("Correct Field")
        Me.pbSuccess = False
        ' A zero ID is caught here, unlike the delete methods, which let it through only to stop
        ' on their own zero check.
        If iFieldID <= 0 Or sFieldName.Trim = "" Then
            MessageBox.Show(譯整段句子("Field") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Not Me.查存在(eTable.FIELD, iFieldID, "", "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' 查存在 returning False for the ID alone means there is no row to rename.
            MessageBox.Show("FieldID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Me.查存在(eTable.FIELD, iFieldID, sFieldName, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' 查存在 returning True for the ID plus new name stops the rename with the name quoted as
            ' typed.
            MessageBox.Show(譯整段句子("Field") & " '" & sFieldName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Example: ID 8 gives UPDATE Field SET FieldName= @FieldName WHERE FieldID=8.
        selEagle = "UPDATE Field SET FieldName= @FieldName" _
                    & " WHERE FieldID=" & iFieldID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        cmdEagle.Parameters.AddWithValue("@FieldName", sFieldName.Trim)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            Me.pbSuccess = True
        Catch ex As System.Exception
            ' Under THROW_EX the exception leaves this method unlogged; the other ePOP values
            ' reach the log call.
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("改領域", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**訂正移除Field
    ''******************************************************************************************************
    Public Sub 刪領域(ByVal iFieldID As Integer, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Delete of a Field row, guarded like the department delete.
        sPopTitle = 譯句子("Delete Field")
        Me.pbSuccess = False
        ' Only zero is rejected here, and the dialog shows regardless of ePopMessage.
        If iFieldID = 0 Then
            MessageBox.Show("FieldID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        ElseIf Me.查已使用(EagleClass.eTable.FIELD, iFieldID) Then
            ' Refused when 查已使用 reports the field ID as used elsewhere; pbSuccess stays False.
            MessageBox.Show(譯整段句子("Field") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If
        ' Example: ID 6 gives DELETE FROM Field WHERE FieldID=6.
        selEagle = "DELETE FROM Field WHERE FieldID=" & iFieldID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            ' Set after ExecuteNonQuery returns, whatever row count it reports.
            Me.pbSuccess = True
        Catch ex As System.Exception
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("刪領域", ex.Message, False)
        Finally
            cnEagle.Close()
        End Try
    End Sub


    ''******************************************************************************************************
    ''**增國家
    ''******************************************************************************************************
    Public Sub 增國家(ByVal sCountryName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Resolve-or-insert for the Country table; piCountryID holds -1, 0 or the resolved ID when
        ' the call returns.
        sPopTitle = 譯句子("Add Country")
        Me.piCountryID = -1
        Me.pbSuccess = False
        If Not sCountryName.Trim = "" Then
            ' A non-negative 取證 result ends the call with that ID and pbSuccess True.
            piCountryID = Me.取證(EagleClass.eTable.COUNTRY, sCountryName, "", 0, 0, 0, 0, #1/1/2000#)
            If Me.piCountryID >= 0 Then
                Me.pbSuccess = True
                Exit Sub
            End If
            ' Otherwise 取下證 supplies the ID, e.g. 30 gives VALUES ('30', @CountryName).
            Me.piCountryID = Me.取下證(EagleClass.eTable.COUNTRY, 0, EagleClass.eGetInteger.LEAD_ID)
            selEagle = "INSERT INTO Country (CountryID, CountryName) VALUES ('" _
                        & Me.piCountryID.ToString & "', @CountryName)"
            Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
            Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
            ' The trimmed name is stored, so " Japan" is saved as "Japan".
            cmdEagle.Parameters.AddWithValue("@CountryName", sCountryName.Trim)
            Try
                cnEagle.Open()
                cmdEagle.ExecuteNonQuery()
                Me.pbSuccess = True
            Catch ex As System.Exception
                ' -1 after a failed insert, so the ID from 取下證 is not left in piCountryID.
                Me.piCountryID = -1
                Select Case ePopMessage
                    Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case EagleClass.ePOP.THROW_EX
                        Throw ex
                End Select
                Me.加程式錯誤至文件檔("增國家", ex.Message, False)
            Finally
                cnEagle.Close()
            End Try
        Else
            ' Blank input: piCountryID 0 and a dialog only under ePOP.ALL.
            Me.piCountryID = 0
            If ePopMessage = EagleClass.ePOP.ALL Then
                MessageBox.Show(譯整段句子("Country") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub


    ''******************************************************************************************************
    ''**訂正國家
    ''******************************************************************************************************
    Public Sub 改國家(ByVal iCountryID As Integer, _
                        ByVal sCountryName As String, _
                        Optional ByVal ePopMessage As EagleClass.ePOP = ePOP.ALL)
        ' Rename of a Country row; no Country delete is defined alongside it.
        sPopTitle = 譯句子("Correct Country")
        Me.pbSuccess = False
        ' Rejects zero or negative IDs and blank names with the same "MUST NOT Blank" dialog.
        If iCountryID <= 0 Or sCountryName.Trim = "" Then
            MessageBox.Show(譯整段句子("Country") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Not Me.查存在(eTable.COUNTRY, iCountryID, "", "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' Reported when 查存在 finds no Country row for the ID alone.
            MessageBox.Show("CountryID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf Me.查存在(eTable.COUNTRY, iCountryID, sCountryName, "", 0, 0, 0, 0, #1/1/2000#, EagleClass.eExist.LEAD_ID) Then
            ' Reported when 查存在 matches the ID with the new name; nothing is updated.
            MessageBox.Show(譯整段句子("Country") & " '" & sCountryName & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Example: ID 11 gives UPDATE Country SET CountryName= @CountryName WHERE CountryID=11.
        selEagle = "UPDATE Country SET CountryName= @CountryName" _
                    & " WHERE CountryID=" & iCountryID.ToString
        Dim cnEagle As New SqlConnection(Me.fxGetEagleString)
        Dim cmdEagle As New SqlCommand(selEagle, cnEagle)
        cmdEagle.Parameters.AddWithValue("@CountryName", sCountryName.Trim)
        Try
            cnEagle.Open()
            cmdEagle.ExecuteNonQuery()
            Me.pbSuccess = True
        Catch ex As System.Exception
            ' Same error routing as the other methods: dialog then log for ALL or SYSTEM,
            ' immediate rethrow for THROW_EX, log only otherwise.
            Select Case ePopMessage
                Case EagleClass.ePOP.ALL, EagleClass.ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case EagleClass.ePOP.THROW_EX
                    Throw ex
            End Select
            Me.加程式錯誤至文件檔("改國家", ex.Message, False)
        Finally
            ' Closes the connection on every path, including a rethrow.
            cnEagle.Close()
        End Try
    End Sub


End Class
