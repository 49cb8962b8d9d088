' Reads and writes rows of the Software, Communication and Person tables through SqlClient; each
' method opens its own connection from fxGetEagleString and closes it in Finally. Read methods
' first clear a set of p-prefixed fields, then fill them from the first matching row, and set
' pbDataRead only when a row was found. Write methods clear pbSuccess and set it only after the
' command has run. Software rows can also be saved with their schema to Software.xml under
' _PROGRAM_DIRECTORY and loaded back into the shared dsDataset. When a write fails, ePopMessage
' decides whether the error is shown in a message box or rethrown, and the error is then passed to
' 加程式錯誤至文件檔.
Partial Public Class EagleClass

	'==== Software
	'-- Communication

	'-- Person

	Public Sub 讀軟件(ByVal iSoftwareID As Integer)
		' Every field is cleared before the query. If no row matches, or the query fails, the
		' caller sees empty strings and pbDataRead False rather than the values from an earlier
		' call.
		psSoftwareName = ""
		psSoftwareVersion = ""
		piurlPADURL = ""
		psSoftwareUserID = ""
		psSoftwarePassword = ""
		psSoftwareCategory = ""
		piurlSoftwareBackLink = ""
		pbDataRead = False
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As SqlClient.SqlCommand
		Dim oDataReader As SqlClient.SqlDataReader
		Dim sSelect As String

		sSelect = "SELECT " _
					& " SoftwareName, " _
					& " SoftwareVersion, " _
					& " PADURL, " _
					& " SoftwareUserID, " _
					& " SoftwarePassword, " _
					& " SoftwareCategory, " _
					& " SoftwareBackLink " _
					& "FROM Software " _
					& "WHERE SoftwareID=" & iSoftwareID.ToString
		oCommand = New SqlClient.SqlCommand(sSelect, oConnection)
		Try
			oConnection.Open()
			oDataReader = oCommand.ExecuteReader
			' Only the first row is used, and its columns are read by position, so the SELECT list
			' must stay in the order of ordinals 0 to 6. A NULL column makes GetString throw,
			' which lands in the Catch with some fields already set and pbDataRead still False.
			If oDataReader.Read Then
				With oDataReader
					psSoftwareName = .GetString(0)
					psSoftwareVersion = .GetString(1)
					piurlPADURL = .GetString(2)
					psSoftwareUserID = .GetString(3)
					psSoftwarePassword = .GetString(4)
					psSoftwareCategory = .GetString(5)
					piurlSoftwareBackLink = .GetString(6)
					pbDataRead = True
				End With
			End If
		Catch Ex As System.Exception
			' The error is shown, not rethrown, so pbDataRead is the caller's only sign that the
			' read failed.
			MsgBox(Ex.Message, , 譯句子("Software"))
		Finally
			oConnection.Close()
		End Try
	End Sub

	Public Function 選軟件_給XML(ByVal iSoftwareID As Integer) As DataSet
		psMessage = ""
		Dim soption As String
		' The ID selects the filter. 0 gives every row above zero, -2 gives only row 0, and -3
		' gives all rows from 0 up. Any other value, for example 5, becomes "SoftwareID =5" and
		' matches that exact row.
		Select Case iSoftwareID
			Case 0
				soption = "SoftwareID >0"
			Case -2
				soption = "SoftwareID =0"
			Case -3
				soption = "SoftwareID >=0"
			Case Else
				soption = "SoftwareID =" & iSoftwareID.ToString
		End Select

		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim sSelect As String = "SELECT * " _
					& "FROM Software " _
					& "WHERE " & soption
		Dim oDataAdapter As New SqlClient.SqlDataAdapter(sSelect, oConnection)
		Dim oDataset As New DataSet
		Try
			' Fill opens and closes a closed connection by itself. The rows go into a table named
			' dtSoftware, and that name is carried into the XML.
			oDataAdapter.Fill(oDataset, "dtSoftware")
			Return oDataset
		Catch ex As Exception
			psMessage = ex.Message
			MsgBox(ex.Message)
			' On failure the caller gets Nothing, with the error text in psMessage.
			Return Nothing
		Finally
			oConnection.Close()
		End Try

	End Function


	Public Sub 存軟件XML(ByVal iSoftwareID As Integer)
		psMessage = ""
		' If 選軟件_給XML fails, it returns Nothing after its own message box. The WriteXml call then
		' throws, and this Catch shows a second box and overwrites psMessage.
		Try
			選軟件_給XML(iSoftwareID).WriteXml((_PROGRAM_DIRECTORY & "Software.xml"), XmlWriteMode.WriteSchema)
		Catch Ex As System.Exception
			psMessage = Ex.Message
			MsgBox(Ex.Message)
		End Try
	End Sub

	Public Function 開軟件XML() As DataSet
		psMessage = ""

		Try
			' A missing file returns Nothing with psMessage left empty. An exception also returns
			' Nothing but fills psMessage, so the caller can tell the two cases apart by
			' psMessage.
			If System.IO.File.Exists(_PROGRAM_DIRECTORY & "Software.xml") Then
				' Reset removes the rows and the tables of earlier loads, so a second load does not
				' add to the first. The same shared DataSet is returned each time, so an earlier
				' result is cleared too.
				dsDataset.Reset()
				' ReadSchema rebuilds the table and column types from the schema that 存軟件XML wrote
				' with WriteSchema.
				dsDataset.ReadXml((_PROGRAM_DIRECTORY & "Software.xml"), XmlReadMode.ReadSchema)
				Return dsDataset
			Else
				Return Nothing
			End If
		Catch Ex As System.Exception
			psMessage = Ex.Message
			MsgBox(Ex.Message)
			Return Nothing
		End Try

	End Function


	'-- COMMUNICATION
	Public Sub 增通訊(ByVal tPlace As String,
							ByVal sPostalCode As String,
							ByVal iCityID As Integer,
							ByVal iStateID As Integer,
							ByVal iCountryID As Integer,
							ByVal sWebSite As String,
							ByVal sPhoneNo As String,
							ByVal sHandPhone As String,
							ByVal sFaxNo As String,
							ByVal sEmail As String,
							ByVal tMailAddress As String,
							ByVal iAddressFormat As Integer,
							Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		Const eMethodName = "增通訊"
		sPopTitle = 譯句子("Add Communication")
		' The ID stays -1 unless the insert succeeds, so callers read piCommunicationID as the new
		' key only when pbSuccess is True.
		piCommunicationID = -1
		pbSuccess = False
		' At least one of these must be filled, and the ID arguments count only when above zero.
		' MailAddress and AddressFormat are not tested, so a call with only a mail address is
		' rejected.
		If tPlace.Trim <> "" _
		   Or sPostalCode.Trim <> "" _
		   Or iCityID > 0 _
		   Or iStateID > 0 _
		   Or iCountryID > 0 _
		   Or sWebSite.Trim <> "" _
		   Or sPhoneNo.Trim <> "" _
		   Or sHandPhone.Trim <> "" _
		   Or sFaxNo.Trim <> "" _
		   Or sEmail.Trim <> "" _
		Then

			' The key is taken from 取下證 and written explicitly into the INSERT; the database does
			' not generate it.
			piCommunicationID = 取下證(eTable.COMMUNICATION, 0, eGetInteger.LEAD_ID)
			Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
			Dim oCommand As SqlClient.SqlCommand
			Dim soption As New System.Text.StringBuilder
			soption.Append("INSERT INTO Communication (CommunicationID, Place, " _
			 & " PostalCode, " _
			 & " CityID, " _
			 & " StateID, " _
			 & " CountryID, " _
			 & " WebSite, " _
			 & " PhoneNo, " _
			 & " HandPhone, " _
			 & " FaxNo, " _
			 & " Email, " _
			 & " MailAddress, " _
			 & " AddressFormat" _
			 & ") VALUES ")
			' The integer values go into the SQL text as quoted literals. The text fields go
			' through the @ parameters added below, whose names must match these placeholders.
			soption.Append("('" & piCommunicationID.ToString & "', ")
			soption.Append("@Place, ")
			soption.Append("@PostalCode, ")
			soption.Append("'" & iCityID.ToString & "', ")
			soption.Append("'" & iStateID.ToString & "', ")
			soption.Append("'" & iCountryID.ToString & "', ")
			soption.Append("@WebSite, ")
			soption.Append("@PhoneNo, ")
			soption.Append("@HandPhone, ")
			soption.Append("@FaxNo, ")
			soption.Append("@Email, ")
			soption.Append("@MailAddress, ")
			soption.Append("'" & iAddressFormat.ToString & "')")

			oCommand = New SqlClient.SqlCommand(soption.ToString, oConnection)
			With oCommand.Parameters
				' Values are trimmed before storing, matching the trimmed test above, so "  "
				' counts as blank and is stored as an empty string.
				.AddWithValue("@Place", tPlace.Trim)
				.AddWithValue("@PostalCode", sPostalCode.Trim)
				.AddWithValue("@WebSite", sWebSite.Trim)
				.AddWithValue("@PhoneNo", sPhoneNo.Trim)
				.AddWithValue("@HandPhone", sHandPhone.Trim)
				.AddWithValue("@FaxNo", sFaxNo.Trim)
				.AddWithValue("@Email", sEmail.Trim)
				.AddWithValue("@MailAddress", tMailAddress.Trim)
			End With
			Try
				oConnection.Open()
				oCommand.ExecuteNonQuery()
				pbSuccess = True
			Catch Ex As Exception
				' The ID is reset so that a key which was never stored is not handed back.
				piCommunicationID = -1
				' ALL and SYSTEM show the error and then log it. THROW_EX rethrows before the log
				' call, so nothing is logged. Any other value logs without a message box.
				Select Case ePopMessage
					Case ePOP.ALL, ePOP.SYSTEM
						MsgBox(Ex.Message, , sPopTitle)
					Case ePOP.THROW_EX
						Throw Ex
				End Select
				加程式錯誤至文件檔(eMethodName, Ex.Message, False)
			Finally
				oConnection.Close()
			End Try
		Else
			' This message is shown whatever ePopMessage is, and pbSuccess stays False.
			MessageBox.Show("Mandatory Data MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub

	Public Sub 改通訊(ByVal iCommunicationID As Integer,
							ByVal tPlace As String,
							ByVal sPostalCode As String,
							ByVal iCityID As Integer,
							ByVal iStateID As Integer,
							ByVal iCountryID As Integer,
							ByVal sWebSite As String,
							ByVal sPhoneNo As String,
							ByVal sHandPhone As String,
							ByVal sFaxNo As String,
							ByVal sEmail As String,
							ByVal tMailAddress As String,
							ByVal iAddressFormat As Integer,
							Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		Const eMethodName = "改通訊"
		sPopTitle = 譯句子("Correct Communication")
		' Unlike 增通訊, no ID field is reset here, because the caller supplies the key.
		pbSuccess = False
		If tPlace.Trim <> "" _
		   Or sPostalCode.Trim <> "" _
		   Or iCityID > 0 _
		   Or iStateID > 0 _
		   Or iCountryID > 0 _
		   Or sWebSite.Trim <> "" _
		   Or sPhoneNo.Trim <> "" _
		   Or sHandPhone.Trim <> "" _
		   Or sFaxNo.Trim <> "" _
		   Or sEmail.Trim <> "" _
		Then

			' The update runs only when 查存在 returns True for this ID. Otherwise a message is shown
			' and pbSuccess stays False.
			If 查存在(eTable.COMMUNICATION, iCommunicationID, "", "", 0, 0, 0, 0, #1/1/2000#, eExist.LEAD_ID) Then
				Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
				Dim oCommand As SqlClient.SqlCommand
				Dim soption As New System.Text.StringBuilder
				soption.Append("UPDATE Communication SET ")
				soption.Append("Place= @Place, ")
				soption.Append("PostalCode= @PostalCode, ")
				soption.Append("CityID='" & iCityID.ToString & "', ")
				soption.Append("StateID='" & iStateID.ToString & "', ")
				soption.Append("CountryID='" & iCountryID.ToString & "', ")
				soption.Append("WebSite= @WebSite, ")
				soption.Append("PhoneNo= @PhoneNo, ")
				soption.Append("HandPhone=@HandPhone, ")
				soption.Append("FaxNo= @FaxNo, ")
				soption.Append("Email= @Email, ")
				soption.Append("MailAddress= @MailAddress, ")
				soption.Append("AddressFormat='" & iAddressFormat.ToString & "' ")
				' Every column is overwritten for that one row. Passing "" for WebSite clears the
				' stored web site, so callers must pass the current values of fields they are not
				' changing.
				soption.Append("WHERE CommunicationID=" & iCommunicationID.ToString)

				oCommand = New SqlClient.SqlCommand(soption.ToString, oConnection)
				With oCommand.Parameters
					.AddWithValue("@Place", tPlace.Trim)
					.AddWithValue("@PostalCode", sPostalCode.Trim)
					.AddWithValue("@WebSite", sWebSite.Trim)
					.AddWithValue("@PhoneNo", sPhoneNo.Trim)
					.AddWithValue("@HandPhone", sHandPhone.Trim)
					.AddWithValue("@FaxNo", sFaxNo.Trim)
					.AddWithValue("@Email", sEmail.Trim)
					.AddWithValue("@MailAddress", tMailAddress.Trim)
				End With
				Try
					oConnection.Open()
					oCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch Ex As Exception
					' The error handling is the same as in 增通訊, except that no ID is reset.
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(Ex.Message, , sPopTitle)
						Case ePOP.THROW_EX
							Throw Ex
					End Select
					加程式錯誤至文件檔(eMethodName, Ex.Message, False)
				Finally
					oConnection.Close()
				End Try
			Else
				MessageBox.Show("CommunicationID NOT exist.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("Mandatory Data MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

	End Sub

	Public Sub 刪通訊(ByVal iCommunicationID As Integer, Optional ByVal ePopMessage As ePOP = ePOP.ALL)
		Const eMethodName = "刪通訊"
		sPopTitle = 譯句子("Delete Communication")

		pbSuccess = False
		' Only zero is rejected here; a negative ID passes this test.
		If iCommunicationID <> 0 Then
			' A True result from 查已使用 blocks the delete and shows a message, leaving pbSuccess
			' False.
			If Not 查已使用(eTable.COMMUNICATION, iCommunicationID) Then
				' selEagle is a class field, so it keeps the last statement built after this call
				' returns.
				selEagle = "DELETE FROM Communication WHERE CommunicationID=" & iCommunicationID.ToString
				Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
				Dim oCommand As New SqlClient.SqlCommand(selEagle, oConnection)
				Try
					oConnection.Open()
					oCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch Ex As Exception
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(Ex.Message, , sPopTitle)
						Case ePOP.THROW_EX
							Throw Ex
					End Select
					加程式錯誤至文件檔(eMethodName, Ex.Message, False)
				Finally
					oConnection.Close()
				End Try
			Else
				MessageBox.Show(譯整段句子("Communication") & " is used in other table. " & 譯整段句子("Delete") & " is not allowed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show("CommunicationID MUST NOT Zero.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	Public Sub 除沒用通訊(Optional ByVal ePopMessage As ePOP = ePOP.ALL)
		Const eMethodName = "除沒用通訊"
		sPopTitle = 譯句子("Remove Unuse Communication")

		pbSuccess = False
		' Which rows are removed is decided by the view vCommunication_Unuse. If the view is
		' empty, the statement deletes nothing and pbSuccess still becomes True.
		selEagle = "DELETE FROM Communication " _
				& "WHERE CommunicationID IN (" _
				& "SELECT CommunicationID FROM vCommunication_Unuse" _
				& ")"
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As New SqlClient.SqlCommand(selEagle, oConnection)
		Try
			oConnection.Open()
			oCommand.ExecuteNonQuery()
			pbSuccess = True
		Catch Ex As Exception
			Select Case ePopMessage
				Case ePOP.ALL, ePOP.SYSTEM
					MsgBox(Ex.Message, , sPopTitle)
				Case ePOP.THROW_EX
					Throw Ex
			End Select
			加程式錯誤至文件檔(eMethodName, Ex.Message, False)
		Finally
			oConnection.Close()
		End Try
	End Sub

	Public Sub 讀通訊(ByVal iCommunicationID As Integer)
		' Every output field is cleared first, so a missing row leaves zeros and empty strings
		' with pbDataRead False.
		ptPlace = ""
		psPostalCode = ""
		piCityID = 0
		piStateID = 0
		piCountryID = 0
		psWebSite = ""
		psPhoneNo = ""
		psFaxNo = ""
		psEmail = ""
		psHandphone = ""
		psWebSite = ""
		ptMailAddress = ""
		piAddressFormat = 0
		pbDataRead = False
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As SqlClient.SqlCommand
		Dim oDataReader As SqlClient.SqlDataReader
		Dim sSelect As String

		sSelect = "SELECT Place, " _
				& "PostalCode, " _
				& "CityID, " _
				& "StateID, " _
				& "CountryID, " _
				& "WebSite, " _
				& "PhoneNo, " _
				& "Handphone, " _
				& "FaxNo, " _
				& "Email, " _
				& "MailAddress, " _
				& "AddressFormat " _
				& "FROM Communication " _
				& "WHERE CommunicationID= " & iCommunicationID.ToString
		oCommand = New SqlClient.SqlCommand(sSelect, oConnection)
		Try
			oConnection.Open()
			oDataReader = oCommand.ExecuteReader
			' Columns are read by ordinal. GetInt32 needs integer columns, and any NULL throws
			' into the Catch, leaving pbDataRead False.
			If oDataReader.Read Then
				With oDataReader
					ptPlace = .GetString(0)
					psPostalCode = .GetString(1)
					piCityID = .GetInt32(2)
					piStateID = .GetInt32(3)
					piCountryID = .GetInt32(4)
					psWebSite = .GetString(5)
					psPhoneNo = .GetString(6)
					psHandphone = .GetString(7)
					psFaxNo = .GetString(8)
					psEmail = .GetString(9)
					ptMailAddress = .GetString(10)
					piAddressFormat = .GetInt32(11)
					pbDataRead = True
				End With
			End If
		Catch Ex As System.Exception
			' Errors are shown only; callers must check pbDataRead.
			MsgBox(Ex.Message, , 譯句子("Location / Contact"))
		Finally
			oConnection.Close()
		End Try
	End Sub

	Public Function 取州之國家證(ByVal iStateID As Integer) As Integer
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As SqlClient.SqlCommand
		Dim oDataReader As SqlClient.SqlDataReader
		Dim sSelect As String

		' TOP 1 has no ORDER BY, so the CountryID comes from whichever row with this state is
		' returned first. It is 0 when no row has the state, and also 0 after an error.
		sSelect = "SELECT TOP 1 CountryID FROM Communication WHERE StateID=" & iStateID.ToString
		oCommand = New SqlClient.SqlCommand(sSelect, oConnection)
		Try
			oConnection.Open()
			oDataReader = oCommand.ExecuteReader
			If oDataReader.Read Then
				Return oDataReader.GetInt32(0)
			Else
				Return 0
			End If
		Catch Ex As Exception
			MsgBox(Ex.Message, , 譯句子("Location / Contact"))
			Return 0
		Finally
			oConnection.Close()
		End Try
	End Function

	Public Function 取城市之州證(ByVal iCityID As Integer) As Integer
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As SqlClient.SqlCommand
		Dim oDataReader As SqlClient.SqlDataReader
		Dim sSelect As String

		' Same pattern as 取州之國家證: the StateID of one Communication row with this city, or 0 when
		' none is found or the query fails.
		sSelect = "SELECT TOP 1 StateID FROM Communication WHERE CityID=" & iCityID.ToString
		oCommand = New SqlClient.SqlCommand(sSelect, oConnection)
		Try
			oConnection.Open()
			oDataReader = oCommand.ExecuteReader
			If oDataReader.Read Then
				Return oDataReader.GetInt32(0)
			Else
				Return 0
			End If
		Catch Ex As Exception
			MsgBox(Ex.Message, , 譯句子("Location / Contact"))
			Return 0
		Finally
			oConnection.Close()
		End Try
	End Function

	Public Function 取城市之國家證(ByVal iCityID As Integer) As Integer
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As SqlClient.SqlCommand
		Dim oDataReader As SqlClient.SqlDataReader
		Dim sSelect As String

		' Returns the CountryID of one row with this city, or 0 when none is found or the query
		' fails.
		sSelect = "SELECT TOP 1 CountryID FROM Communication WHERE CityID=" & iCityID.ToString
		oCommand = New SqlClient.SqlCommand(sSelect, oConnection)
		Try
			oConnection.Open()
			oDataReader = oCommand.ExecuteReader
			If oDataReader.Read Then
				Return oDataReader.GetInt32(0)
			Else
				Return 0
			End If
		Catch Ex As Exception
			MsgBox(Ex.Message, , 譯句子("Location / Contact"))
			Return 0
		Finally
			oConnection.Close()
		End Try
	End Function

	Public Function 查是公司通訊(ByVal iCommunicationID As Integer) As Boolean
		Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
		Dim oCommand As SqlClient.SqlCommand
		Dim oDataReader As SqlClient.SqlDataReader
		Dim sSelect As String

		' The CommunicationID >0 condition makes an ID of 0 or below return False. A positive ID
		' returns True when a Company row references it.
		sSelect = "SELECT TOP 1 CommunicationID FROM Company WHERE CommunicationID >0 AND CommunicationID=" & iCommunicationID.ToString
		oCommand = New SqlClient.SqlCommand(sSelect, oConnection)
		Try
			oConnection.Open()
			oDataReader = oCommand.ExecuteReader
			If oDataReader.Read Then
				Return True
			Else
				Return False
			End If
		Catch Ex As Exception
			MsgBox(Ex.Message, , 譯句子("Location / Contact"))
			' A failed query returns True, the same result as a match.
			Return True
		Finally
			oConnection.Close()
		End Try
	End Function


	'=== PERSON =======
	Public Sub 增人物(ByVal iCommunicationID As Integer,
						  ByVal iSaluteID As Integer,
						  ByVal iGenderID As Integer,
						  ByVal sFullName As String,
						  ByVal sGivenName As String,
						  ByVal sSurname As String,
						  ByVal sIdentityNo As String,
						  ByVal tPersonNote As String,
						  ByVal bDisconPerson As Boolean,
						  Optional ByVal ePopMessage As ePOP = ePOP.ALL)

		Const eMethodName = "增人物"
		sPopTitle = 譯句子("Add Person")
		' piPersonID stays -1 unless the insert succeeds or an existing person is found.
		piPersonID = -1
		pbSuccess = False
		' Only the full name is required. The other text fields may be blank.
		If sFullName.Trim <> "" Then
			' A result below zero from 取證 is taken as "not found", and only then is a new key
			' taken from 取下證. If a person with this name and identity number is found, piPersonID
			' keeps that ID, the message below is shown, and pbSuccess stays False.
			piPersonID = 取證(eTable.PERSON, sFullName, sIdentityNo, 0, 0, 0, 0, #1/1/2000#)
			If piPersonID < 0 Then
				piPersonID = 取下證(eTable.PERSON, 0, eGetInteger.LEAD_ID)
				Dim oConnection As New SqlClient.SqlConnection(fxGetEagleString)
				Dim oCommand As SqlClient.SqlCommand
				Dim soption As New System.Text.StringBuilder
				soption.Append("INSERT INTO Person (PersonID, CommunicationID, SaluteID, GenderID, FullName, GivenName, Surname, IdentityNo,  PersonNote, DisconPerson) VALUES ")
				soption.Append("('" & piPersonID.ToString & "', ")
				soption.Append("'" & iCommunicationID.ToString & "', ")
				soption.Append("'" & iSaluteID.ToString & "', ")
				soption.Append("'" & iGenderID.ToString & "', ")
				soption.Append("@FullName, ")
				soption.Append("@GivenName, ")
				soption.Append("@Surname, ")
				soption.Append("@IdentityNo, ")
				soption.Append("@PersonNote, ")
				' The Boolean is converted by fxBoolToBit and written into the SQL text as a
				' quoted literal. The names and note go through parameters.
				soption.Append("'" & fxBoolToBit(bDisconPerson) & "')")
				oCommand = New SqlClient.SqlCommand(soption.ToString, oConnection)
				With oCommand.Parameters
					.AddWithValue("@FullName", sFullName.Trim)
					.AddWithValue("@GivenName", sGivenName.Trim)
					.AddWithValue("@Surname", sSurname.Trim)
					.AddWithValue("@IdentityNo", sIdentityNo.Trim)
					.AddWithValue("@PersonNote", tPersonNote.Trim)
				End With
				Try
					oConnection.Open()
					oCommand.ExecuteNonQuery()
					pbSuccess = True
				Catch Ex As Exception
					' The ID is reset after a failed insert, so the key from 取下證 is not returned
					' to the caller.
					piPersonID = -1
					Select Case ePopMessage
						Case ePOP.ALL, ePOP.SYSTEM
							MsgBox(Ex.Message, , sPopTitle)
						Case ePOP.THROW_EX
							Throw Ex
					End Select
					加程式錯誤至文件檔(eMethodName, Ex.Message, False)
				Finally
					oConnection.Close()
				End Try
			Else
				' The message shows the name and identity number as typed, without trimming.
				MessageBox.Show(譯整段句子("Person") & " '" & sFullName & " (" & sIdentityNo & ")' existed.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		Else
			MessageBox.Show(譯整段句子("Full Name") & " MUST NOT Blank.", sPopTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub


End Class
