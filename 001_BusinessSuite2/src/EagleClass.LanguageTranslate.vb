' Maintains three SQL Server tables: Language, a register of controls per class with a Used flag;
' Translate, per-organization text replacements; and DirectoryList. Every statement opens its own
' connection from fxGetEagleString() and closes it in Finally. Write methods report through the
' shared fields pbSuccess, sPopTitle, pbExist and the ps/pi fields rather than through return
' values. Language rows follow a mark-and-sweep cycle: 改語言_沒使用 clears Used, 維語言_英文 sets it again
' for each control that is still registered, and 除語言_沒使用 deletes whatever stayed at 0. The three 譯
' functions rewrite text from the in-memory _Translate DataSet, reading the table name dtTranslate
' that 選翻譯 fills.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NebulaClass
Imports System.Text

Partial Public Class EagleClass

#Region "Member Variables"

#End Region

#Region "Eagle Only"

    '_Language

    '_Directory_List

    '_Translate

    '_Common

#End Region

#Region "_Language"

    ''' <summary>
    ''' Registers one control of a class. A new ControlName/ControlType/ClassName triple is inserted
    ''' with its English text. An existing triple only gets Used='1', so its stored English is left
    ''' unchanged.
    ''' </summary>
    Public Sub 維語言_英文(ByVal sControlName As String, ByVal sControlType As String, ByVal sClassName As String, ByVal sEnglish As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        'Purpose    : User may access
        sPopTitle = 譯句子("Maintain Language")
        ' pbSuccess is the caller's only success signal. It is reset first so that a blank-input
        ' exit or a failed statement reads as False.
        pbSuccess = False

        ' All three key parts must be non-blank after trimming, while sEnglish may be blank.
        ' Values are trimmed again when written, so ' Form1 ' and 'Form1' are the same key.
        If sControlName.Trim <> "" And sControlType.Trim <> "" And sClassName.Trim <> "" Then
            Dim selEagle As New StringBuilder

            ' If the existence check itself fails it returns False, so this path falls through to
            ' an INSERT.
            If Not 查語言_已存在(sControlName, sControlType, sClassName) Then
                selEagle.Append("INSERT INTO Language (ControlName, ControlType, ClassName, English) VALUES ")
                ' Single quotes are doubled and the N prefix makes each literal Unicode, so a name
                ' such as O'Neil or text in Chinese survives in the statement.
                selEagle.Append("N'" & sControlName.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sControlType.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sClassName.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sEnglish.Replace("'", "''").Trim & "')")
            Else
                selEagle.Append("UPDATE Language SET ")
                selEagle.Append("Used='1' ")
                selEagle.Append("WHERE ControlName= N'" & sControlName.Replace("'", "''").Trim & "' AND ControlType= N'" & sControlType.Replace("'", "''").Trim & "' AND ClassName= N'" & sClassName.Replace("'", "''").Trim & "' ")
            End If

            Dim conEagle As New SqlConnection(fxGetEagleString())
            Dim comEagle As New SqlCommand(selEagle.ToString, conEagle)

            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                ' ALL and SYSTEM show the message. THROW_EX rethrows at once, so the logging call
                ' below runs only for the other modes. Any remaining mode stays silent but is
                ' still logged.
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("維語言_英文", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Control Name") & ", " & 譯整段句子("Control Type") & " and " & 譯整段句子("Class Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Clears the Used flag for one class, or for every Language row when sClassName is blank,
    ''' because the WHERE clause is then omitted. Call it before re-registering controls with 維語言_英文
    ''' and deleting leftovers with 除語言_沒使用.
    ''' </summary>
    Public Sub 改語言_沒使用(ByVal sClassName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        'Purpose    : User may access
        sPopTitle = 譯句子("Correct Form")
        pbSuccess = False

        Dim selEagle As New StringBuilder

        selEagle.Append("UPDATE Language SET ")
        selEagle.Append("Used='0' ")
        If sClassName.Trim <> "" Then selEagle.Append("WHERE ClassName= N'" & sClassName.Replace("'", "''").Trim & "' ")

        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim comEagle As New SqlCommand(selEagle.ToString, conEagle)

        Try
            conEagle.Open()
            comEagle.ExecuteNonQuery()
            pbSuccess = True
        Catch ex As Exception
            Select Case ePopMessage
                Case ePOP.ALL, ePOP.SYSTEM
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                Case ePOP.THROW_EX
                    Throw ex
            End Select
            加程式錯誤至文件檔("改語言_沒使用", ex.Message, False)
        Finally
            conEagle.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Deletes every Language row still marked Used='0'. The statement runs only when 查語言_含沒使用
    ''' finds such a row, so when there is none, pbSuccess stays False even though nothing failed.
    ''' </summary>
    Public Sub 除語言_沒使用(Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        'Purpose    : User may access
        sPopTitle = 譯句子("Delete Language Not in use")
        pbSuccess = False

        If 查語言_含沒使用() Then
            ' selEagle is not declared here, so this assigns the class-level field of that name
            ' rather than a local variable.
            selEagle = "DELETE FROM Language WHERE Used='0' "
            Dim conEagle As New SqlConnection(fxGetEagleString())
            Dim comEagle As New SqlCommand(selEagle, conEagle)

            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("除語言_沒使用", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns True when at least one row matches the trimmed triple. A database error shows a
    ''' message and returns False, which callers cannot tell apart from "not found".
    ''' </summary>
    Public Function 查語言_已存在(ByVal sControlName As String, ByVal sControlType As String, ByVal sClassName As String) As Boolean

        'Purpose    : User may access
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim selEagle As String = "SELECT TOP 1 ControlName FROM Language WHERE ControlName= N'" & sControlName.Replace("'", "''").Trim & "' AND ControlType= N'" & sControlType.Replace("'", "''").Trim & "' AND ClassName= N'" & sClassName.Replace("'", "''").Trim & "' "
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Dim drEagle As SqlDataReader

        Try
            conEagle.Open()
            drEagle = comEagle.ExecuteReader
            If drEagle.Read Then Return True
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Check Language Exist"))
            Return False
        Finally
            conEagle.Close()
        End Try

    End Function
    ''' <summary>
    ''' Reports whether any Language row has Used='0'. Errors show a message and return False, which
    ''' makes 除語言_沒使用 skip its delete.
    ''' </summary>
    Public Function 查語言_含沒使用() As Boolean

        'Purpose    : User may access
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim selEagle As String = "SELECT TOP 1 ControlName FROM Language WHERE Used='0' "
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        Dim drEagle As SqlDataReader

        Try
            conEagle.Open()
            drEagle = comEagle.ExecuteReader
            If drEagle.Read Then Return True
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Check Language with NOT in use"))
            Return False
        Finally
            conEagle.Close()
        End Try

    End Function

#End Region

#Region "_Translate"

    ''' <summary>
    ''' Creates or updates the translation for one control within one organization. Whether the row
    ''' exists is decided by 查存在 for the TRANSLATE table. An existing row, keyed by ControlName and
    ''' OrganizationID, gets new UserText and ShortForm, while DefaultText keeps its stored value.
    ''' </summary>
    Public Sub 維翻譯(ByVal ORGANIZATION_ID As Integer, ByVal sControlName As String, ByVal sDefaultText As String, ByVal sUserText As String, ByVal sShortForm As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        'Purpose    : User may access
        sPopTitle = 譯句子("Maintain Translate")
        pbSuccess = False

        ' ShortForm is optional; the other three texts must be non-blank.
        If sControlName.Trim <> "" And sDefaultText.Trim <> "" And sUserText.Trim <> "" Then
            Dim selEagle As New StringBuilder

            If Not 查存在(eTable.TRANSLATE, 0, sControlName, "", ORGANIZATION_ID, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
                selEagle.Append("INSERT INTO Translate (OrganizationID, ControlName, DefaultText, UserText, ShortForm) VALUES ")
                ' The organization ID is written as a quoted string literal.
                selEagle.Append("('" & ORGANIZATION_ID.ToString & "', ")
                selEagle.Append("N'" & sControlName.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sDefaultText.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sUserText.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sShortForm.Replace("'", "''").Trim & "')")
            Else
                selEagle.Append("UPDATE Translate SET ")
                selEagle.Append("UserText= N'" & sUserText.Replace("'", "''").Trim & "', ")
                selEagle.Append("ShortForm= N'" & sShortForm.Replace("'", "''").Trim & "' ")
                selEagle.Append("WHERE ControlName= N'" & sControlName.Replace("'", "''").Trim & "' AND OrganizationID=" & ORGANIZATION_ID.ToString)
            End If

            Dim conEagle As New SqlConnection(fxGetEagleString())
            Dim comEagle As New SqlCommand(selEagle.ToString, conEagle)

            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("維翻譯", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Control Name") & ", " & 譯整段句子("Default Text") & " and " & 譯整段句子("User Text") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    ''' <summary>
    ''' Removes the translation rows for one control in one organization. A blank control name only
    ''' shows a message, and pbSuccess stays False.
    ''' </summary>
    Public Sub 刪翻譯(ByVal ORGANIZATION_ID As Integer, ByVal sControlName As String, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        'Purpose    : User may access
        sPopTitle = 譯句子("Delete Translate")
        pbSuccess = False

        If sControlName.Trim <> "" Then
            selEagle = "DELETE FROM Translate WHERE ControlName= N'" & sControlName.Replace("'", "''").Trim & "' AND OrganizationID=" & ORGANIZATION_ID.ToString
            Dim conEagle As New SqlConnection(fxGetEagleString())
            Dim comEagle As New SqlCommand(selEagle, conEagle)

            Try
                conEagle.Open()
                comEagle.ExecuteNonQuery()
                pbSuccess = True
            Catch ex As Exception
                Select Case ePopMessage
                    Case ePOP.ALL, ePOP.SYSTEM
                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                    Case ePOP.THROW_EX
                        Throw ex
                End Select
                加程式錯誤至文件檔("刪翻譯", ex.Message, False)
            Finally
                conEagle.Close()
            End Try
        Else
            MessageBox.Show(譯整段句子("Control Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Loads one translation into psDefaultText, psUserText and psShortForm. These fields are
    ''' cleared, and pbDataRead is set False, first, so a miss leaves them empty. pbDataRead turns
    ''' True only after all three columns have been read.
    ''' </summary>
    Public Sub 讀翻譯(ByVal ORGANIZATION_ID As Integer, ByVal sControlName As String)

        'Purpose    : User may access
        psDefaultText = "" : psUserText = "" : psShortForm = "" : pbDataRead = False

        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim selEagle As String = "SELECT DefaultText, UserText, ShortForm FROM Translate WHERE OrganizationID=" & ORGANIZATION_ID.ToString & " AND ControlName= @ControlName "
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        ' ControlName is passed as a parameter, so no quote doubling is needed here. It is trimmed
        ' to match how 維翻譯 stored it.
        comEagle.Parameters.AddWithValue("@ControlName", Trim(sControlName))
        Dim drEagle As SqlDataReader

        Try
            conEagle.Open()
            drEagle = comEagle.ExecuteReader
            If drEagle.Read Then
                psDefaultText = drEagle.GetString(0)
                psUserText = drEagle.GetString(1)
                psShortForm = drEagle.GetString(2)
                pbDataRead = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Read Translation"))
        Finally
            conEagle.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the stored DefaultText for a control, or an empty string when no row matches or the
    ''' query fails.
    ''' </summary>
    Public Function 取翻譯_標準(ByVal ORGANIZATION_ID As Integer, ByVal sControlName As String) As String

        'Purpose    : User may access
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim selEagle As String = "SELECT DefaultText FROM Translate WHERE OrganizationID=" & ORGANIZATION_ID.ToString & " AND ControlName= @ControlName "
        Dim comEagle As New SqlCommand(selEagle, conEagle)
        comEagle.Parameters.AddWithValue("@ControlName", Trim(sControlName))
        Dim drEagle As SqlDataReader, siReturn As String

        Try
            conEagle.Open()
            drEagle = comEagle.ExecuteReader
            If drEagle.Read Then
                siReturn = drEagle.GetString(0)
            Else
                siReturn = ""
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Get default Translation"))
            siReturn = ""
        Finally
            conEagle.Close()
        End Try

        Return siReturn

    End Function
    ''' <summary>
    ''' Returns all translations of an organization in table dtTranslate, longest DefaultText first,
    ''' or Nothing on error. The ordering matters to 譯句子 and 譯縮寫, which replace phrases in row
    ''' order.
    ''' </summary>
    Public Function 選翻譯(ByVal ORGANIZATION_ID As Integer) As DataSet

        'Purpose    : User may access
        Dim conEagle As New SqlConnection(fxGetEagleString())
        Dim selEagle As String = "SELECT * FROM Translate WHERE OrganizationID=" & ORGANIZATION_ID.ToString & "ORDER BY len(DefaultText) DESC"
        Dim adpEagle As New SqlDataAdapter(selEagle, conEagle)
        Dim dstEagle As New DataSet

        Try
            adpEagle.Fill(dstEagle, "dtTranslate")
            Return dstEagle
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, 譯句子("Select Translation"))
            Return Nothing
        Finally
            conEagle.Close()
        End Try

    End Function

    ''' <summary>
    ''' Translates only a whole sentence: the result changes only when _Sentence equals a
    ''' DefaultText exactly. Every row is checked, so if several rows share that text, the last one
    ''' in the table wins. When _Translate is not loaded, the input comes back unchanged.
    ''' </summary>
    Public Function 譯整段句子(ByVal _Sentence As String) As String

        'Purpose    : User may access
        Dim siReturn As String, drTranslate As DataRow

        If _Translate Is Nothing Then Return _Sentence

        siReturn = _Sentence
        For Each drTranslate In _Translate.Tables("dtTranslate").Rows
            '整段句子
            If _Sentence = CStr(drTranslate("DefaultText")) Then siReturn = CStr(drTranslate("UserText"))
        Next
        Return siReturn

    End Function
    ''' <summary>
    ''' Replaces each DefaultText found inside the sentence with its UserText, in row order. The
    ''' test looks at the original sentence while Replace works on the running result, so once a
    ''' longer phrase is replaced, a shorter phrase inside it is not replaced again there. For
    ''' example, with rows 'Delete Language' and then 'Language', the sentence 'Delete Language Not
    ''' in use' has its first phrase replaced. The second row still finds 'Language' in the original
    ''' but has nothing left to replace.
    ''' </summary>
    Public Function 譯句子(ByVal _Sentence As String) As String

        'Purpose    : User may access
        Dim siReturn As String, drTranslate As DataRow

        If _Translate Is Nothing Then Return _Sentence

        siReturn = _Sentence
        For Each drTranslate In _Translate.Tables("dtTranslate").Rows
            '句子
            If InStr(_Sentence, CStr(drTranslate("DefaultText"))) > 0 Then siReturn = siReturn.Replace(CStr(drTranslate("DefaultText")), CStr(drTranslate("UserText")))
        Next
        Return siReturn

    End Function
    ''' <summary>
    ''' Uses the same phrase replacement as 譯句子, but each phrase found becomes its ShortForm. When
    ''' ShortForm is empty, it falls back to UserText.
    ''' </summary>
    Public Function 譯縮寫(ByVal _Sentence As String) As String

        'Purpose    : User may access
        Dim siReturn As String, drTranslate As DataRow

        If _Translate Is Nothing Then Return _Sentence

        siReturn = _Sentence
        For Each drTranslate In _Translate.Tables("dtTranslate").Rows
            '縮寫
            If InStr(_Sentence, CStr(drTranslate("DefaultText"))) > 0 Then
                If CStr(drTranslate("ShortForm")) <> "" Then
                    siReturn = siReturn.Replace(CStr(drTranslate("DefaultText")), CStr(drTranslate("ShortForm")))
                Else
                    siReturn = siReturn.Replace(CStr(drTranslate("DefaultText")), CStr(drTranslate("UserText")))
                End If
            End If
        Next
        Return siReturn

    End Function

    ''' <summary>
    ''' Adds a DirectoryList row unless the check URL is already known. 取證 looks up the check URL,
    ''' and a negative result means it is absent; only then does 取下證 supply the new ID. The check
    ''' URL is used only for that lookup and is not inserted.
    ''' </summary>
    Public Sub 增目錄表(ByVal iDirectoryTypeID As Integer, ByVal sDirectoryName As String, ByVal iurlDirectoryURL As String, ByVal iurlCheckDirectoryURL As String, ByVal sDirectoryRemark As String, ByVal sDirectoryDesigner As String, ByVal iDirectoryScore As Integer, ByVal bFreeDirectory As Boolean, ByVal bLinkDirectory As Boolean, ByVal bGoCategoryFirst As Boolean, ByVal bDisconDirectory As Boolean, Optional ByVal ePopMessage As ePOP = ePOP.ALL)

        'Purpose    : User may access
        sPopTitle = 譯句子("Add DirectoryList")
        ' Results go to piDirectoryListID, pbExist and pbSuccess, and each starts at its failure
        ' value.
        piDirectoryListID = -1 : pbExist = False : pbSuccess = False

        ' All three of name, URL and check URL must be non-blank; the remark and designer may be
        ' empty.
        If sDirectoryName.Trim <> "" And iurlDirectoryURL.Trim <> "" And iurlCheckDirectoryURL.Trim <> "" Then
            piDirectoryListID = 取證(eTable.DIRECTORYLIST, iurlCheckDirectoryURL, "", 0, 0, 0, 0, #1/1/2000#)
            If piDirectoryListID < 0 Then
                piDirectoryListID = 取下證(eTable.DIRECTORYLIST, 0, eGetInteger.LEAD_ID)

                Dim selEagle As New StringBuilder
                selEagle.Append("INSERT INTO DirectoryList (DirectoryListID, DirectoryTypeID, DirectoryName, DirectoryURL, DirectoryRemark, DirectoryDesigner, DirectoryScore, FreeDirectory, LinkDirectory, GoCategoryFirst, DisconDirectory) VALUES ")
                selEagle.Append("('" & piDirectoryListID.ToString & "', ")
                selEagle.Append("'" & iDirectoryTypeID.ToString & "', ")
                selEagle.Append("N'" & sDirectoryName.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & iurlDirectoryURL.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sDirectoryRemark.Replace("'", "''").Trim & "', ")
                selEagle.Append("N'" & sDirectoryDesigner.Replace("'", "''").Trim & "', ")
                selEagle.Append("'" & iDirectoryScore.ToString & "', ")
                selEagle.Append("'" & fxBoolToBit(bFreeDirectory) & "', ")
                selEagle.Append("'" & fxBoolToBit(bLinkDirectory) & "', ")
                selEagle.Append("'" & fxBoolToBit(bGoCategoryFirst) & "', ")
                selEagle.Append("'" & fxBoolToBit(bDisconDirectory) & "')")

                Dim conEagle As New SqlConnection(fxGetEagleString())
                Dim comEagle As New SqlCommand(selEagle.ToString, conEagle)

                Try
                    conEagle.Open()
                    comEagle.ExecuteNonQuery()
                    pbSuccess = True
                Catch ex As Exception
                    ' A failed insert must not leave the freshly reserved ID looking valid, so it
                    ' is set back to -1.
                    piDirectoryListID = -1
                    Select Case ePopMessage
                        Case ePOP.ALL, ePOP.SYSTEM
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sPopTitle)
                        Case ePOP.THROW_EX
                            Throw ex
                    End Select
                    加程式錯誤至文件檔("增目錄表", ex.Message, False)
                Finally
                    conEagle.Close()
                End Try
            Else
                ' For a duplicate, piDirectoryListID keeps the existing row's ID from 取證. pbExist
                ' is set only in NONE mode; in other modes the caller sees a message and pbExist
                ' stays False.
                If ePopMessage = ePOP.NONE Then
                    pbExist = True
                Else
                    MessageBox.Show(譯整段句子("Directory Name") & " '" & sDirectoryName & "' and " & 譯整段句子("Directory URL") & " '" & iurlDirectoryURL & "' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Else
            MessageBox.Show(譯整段句子("Directory Name") & ", " & 譯整段句子("Directory URL") & " and Check Directory URL MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

#End Region

End Class
