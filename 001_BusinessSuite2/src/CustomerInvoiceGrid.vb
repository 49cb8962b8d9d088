' Loads invoice rows from the vCustomerInvoice_DeliveryOrder view into a data grid and hands the
' selected row back to callers through public fields. Callers set the FindBy… properties, each of
' which stores one SQL condition fragment, and SortBy, which stores the ORDER BY text.
' LoadCustomerInvoice then joins these into one query, refills the shared DataSet and binds a
' fresh DataView. The ViewBy… properties narrow the loaded rows in memory through that view's
' RowFilter, with no further database trip. ShowColumn builds the column layout, and
' TransferToVariable reads cells by position, so both depend on the same fixed column order.
Imports System.Data.SqlClient
Public Class CustomerInvoiceGrid

#Region " ASSIGNMENT"
	Private MDI As New mdiBusinessSuite2
	'*********** Declare Class
	Private iRowCount As Integer
	''' <summary>
	''' Grid row last read by TransferToVariable. It is -1 when the grid had no current row.
	''' </summary>
	Private iRowIndex As Integer
	''' <summary>
	''' False only while LoadCustomerInvoice is running, so code that reacts to the grid can read
	''' NotLoadDataSet to tell whether a load is under way.
	''' </summary>
	Private _NotLoadDataSet As Boolean = True ' To avoid load data twice
	Private bDesign As Boolean
	Private sEagleControlString As String
	''' <summary>
	''' Replaced with a new view on every successful load. Any RowFilter set through the ViewBy…
	''' properties is therefore dropped by a reload until one of them is set again.
	''' </summary>
	Private dvCustomerInvoice As New DataView
	''' <summary>
	''' Kept for the life of the control and cleared, not replaced, before each fill; the DataSet
	''' property exposes this same instance.
	''' </summary>
	Private dsCustomerInvoice As DataSet = New DataSet
	''' <summary>
	''' Subtracted from the grid width in ShowColumn as room for the row header before the
	''' proportional columns are sized.
	''' </summary>
	Private iRowHeaderWidth As Integer = 57

	'*********** PUBLIC
	Public piInvoiceID As Integer
	Public piDeliveryID As Integer
	Public piDeliveryInstID As Integer
	Public piOrderID As Integer
	Public piOrderInstID As Integer
	Public piInvoiceCusID As Integer
	Public piEmployeeID As Integer
	Public piCurrencyID As Integer
	Public piOrganizationID As Integer

	Public psInvoiceNo As String
	Public psDeliveryNo As String
	Public psOrderNo As String
	Public psOfferNo As String
	Public psCompanyNameBranch As String
	Public psProductNameNo As String
	Public ptInvoiceNote As String
	Public pyInvoiceDate As Date
	Public pyCollectionDate As Date

	Public pdDeliveryQuantity As Decimal
	Public pmOrderPrice As Decimal
	Public pmOrderFee As Decimal
	Public pcOrderCharge As Decimal
	Public pcOfferTax As Decimal
	Public pcOfferGST As Decimal
	Public pmInvoiceExtended As Decimal
	Public pmInvoiceDiscountSum As Decimal

	Public pbCollectionDone As Boolean
	Public pbDeliveryClear As Boolean
	Public pbInvoiceDone As Boolean
	Public pbInvoiceAfterInstClear As Boolean
	Public pbOrderInstClear As Boolean
	Public pbInvoiceInstPrint As Boolean

	'*********** Declare Property
	Private fsFindInvoiceInstID As String  'set in New Sub
	Private fsFindFieldID As String
	Private fsFindCustomerID As String
	Private fsFindInvoiceCusID As String
	Private fsFindORGANIZATION_ID As String
	Private fsFindPaymentID As String
	Private fsFindInvoiceNo As String
	Private fsFindDeliveryNo As String
	Private fsFindInvoicePrint As String
	Private fsFindCollectionDone As String

	''' <summary>
	''' The zero Date (#12:00:00 AM#, the Date default) means not set. The From and Till setters
	''' check each other so the BETWEEN bounds stay in order.
	''' </summary>
	Private _FindByInvoiceDate As Date
	Private _FindFromInvoiceDate As Date
	Private _FindTillInvoiceDate As Date
	Private fsFindInvoicePeriod As String
	Private _FindByCollectionDate As Date
	Private _FindFromCollectionDate As Date
	Private _FindTillCollectionDate As Date
	Private fsFindCollectionPeriod As String

	'*********** Declare Method
	Private vsFilterInvoiceInstID As String 	 'set in New Sub
	Private vsFilterDeliveryInstID As String
	Private vsFilterOrderInstID As String
	Private vsFilterProductNameNo As String

	''' <summary>
	''' ORDER BY text for the next load. SortBy changes it but does not reorder rows already shown.
	''' </summary>
	Private osSortCustomerInvoice As String 'set in New Sub
	Enum eSortOrder
		InvoiceID
		InvoiceID_Desc
		DeliveryID
		DeliveryID_Desc
		OrderID
		OrderID_Desc
	End Enum
	Private _SortBy As eSortOrder


	Private GridStyle As String
	Private csColumn As String
	Enum eGridStyle
		CustomerInvoice_Auto
		CustomerInvoiceQuery_Auto
	End Enum
	Private _ShowColumn As eGridStyle

	''' <summary>
	''' Three-state filter: None adds no condition, while Yes and No test the bit column for 1 or 0.
	''' </summary>
	Enum eBoolean
		None
		Yes
		No
	End Enum
	Enum eDesign
		No
		Yes
	End Enum
#End Region

	''' <summary>
	''' Sets the default InvoiceInstID condition, sort and view filter, so a load or a view works
	''' before any Find, Sort or View property is set.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		fsFindInvoiceInstID = " InvoiceInstID > 0 "
		osSortCustomerInvoice = " InvoiceID "
		vsFilterInvoiceInstID = "InvoiceInstID >0 "
	End Sub

#Region " DATA BASE "
	''' <summary>
	''' Clears the flag around the fill, so NotLoadDataSet reports False while the fill and
	''' rebinding run.
	''' </summary>
	Public Sub LoadCustomerInvoice()
		_NotLoadDataSet = False
		Call sbrFillCustomerInvoiceGrid()
		_NotLoadDataSet = True
	End Sub
	''' <summary>
	''' Call this after the current row changes to refresh the public fields.
	''' </summary>
	Public Sub TransferToVariable()
		Call sbrTransferToVariable()
	End Sub
#End Region

#Region " PROPERTY "
	''' <summary>
	''' Counts every loaded row, not only those left visible by a ViewBy… filter.
	''' </summary>
	Public ReadOnly Property RowCount() As Integer
		Get
			RowCount = iRowCount
		End Get
	End Property
	Public ReadOnly Property RowIndex() As Integer
		Get
			RowIndex = iRowIndex
		End Get
	End Property
	''' <summary>
	''' Returns the same DataSet that each load clears and refills, so a caller's reference stays
	''' valid across loads.
	''' </summary>
	Public ReadOnly Property DataSet() As DataSet
		Get
			DataSet = dsCustomerInvoice
		End Get
	End Property
	Public ReadOnly Property NotLoadDataSet() As Boolean
		Get
			NotLoadDataSet = _NotLoadDataSet
		End Get
	End Property

	Public WriteOnly Property Designing() As eDesign
		Set(ByVal Value As eDesign)
			If Value = eDesign.No Then
				bDesign = False
			Else
				bDesign = True
			End If
		End Set
	End Property
	''' <summary>
	''' Builds the connection string from settings on mdiBusinessSuite2. An empty USER_ID selects
	''' Windows integrated security, LOCAL_ADMIN selects the sa login with SA_PASSWORD, and
	''' otherwise the user's own ID and password are used.
	''' </summary>
	Private Sub sbrFillCustomerInvoiceGrid()
		If mdiBusinessSuite2.USER_ID = "" Then
			sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
		ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
			sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
		Else
			sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
		End If

		Dim daCustomerInvoice As SqlDataAdapter
		Dim cnEagle As SqlConnection
		Dim cmEagle As SqlCommand
		Dim csSelectCustomerInvoice As String

		' The adapter's Fill opens and closes this connection itself, so it is never opened here.
		cnEagle = New SqlConnection(sEagleControlString)
		cmEagle = New SqlCommand()
		' Example: with only FindByCustomerID = 12 set, the text is "SELECT * FROM
		' vCustomerInvoice_DeliveryOrder WHERE  InvoiceInstID > 0  AND CustomerID = 12 ORDER BY
		' InvoiceID ".
		csSelectCustomerInvoice = "SELECT * FROM vCustomerInvoice_DeliveryOrder WHERE " & fsFindInvoiceInstID & fsFindFieldID & fsFindCustomerID & fsFindInvoiceCusID _
		& fsFindORGANIZATION_ID & fsFindPaymentID & fsFindInvoiceNo & fsFindDeliveryNo & fsFindInvoicePrint & fsFindCollectionDone & fsFindInvoicePeriod & fsFindCollectionPeriod & " ORDER BY " & osSortCustomerInvoice
		daCustomerInvoice = New SqlDataAdapter(csSelectCustomerInvoice, cnEagle)
		' The grid is unbound and the old rows are cleared before filling. On a failure the grid
		' stays empty and unbound instead of showing stale rows.
		Me.DataSource = Nothing
		dsCustomerInvoice.Clear()
		iRowCount = 0
		Try
			' The table name must match the MappingName of the table style built in ShowColumn, or
			' the grid falls back to its default columns.
			daCustomerInvoice.Fill(dsCustomerInvoice, "dtCustomerInvoice_Delivery")
			iRowCount = dsCustomerInvoice.Tables("dtCustomerInvoice_Delivery").Rows.Count
			dvCustomerInvoice = New DataView(dsCustomerInvoice.Tables("dtCustomerInvoice_Delivery"))
			' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
			dvCustomerInvoice.AllowNew = False


			Me.DataSource = dvCustomerInvoice
		Catch exc As Exception
			' The error is only shown to the user; the method returns normally with RowCount at 0.
			MsgBox(exc.Message)
		End Try
	End Sub
	''' <summary>
	''' Copies the current row into the public fields by column position. Positions follow the order
	''' in which ShowColumn adds the columns, from 0 InvoiceID to 33 CollectionDone. Positions 17
	''' and 18 (UnitSign, Symbol) are not read.
	''' </summary>
	Private Sub sbrTransferToVariable()
		iRowIndex = Me.CurrentRowIndex

		' With no current row, every field is reset. IDs and amounts become 0, CurrencyID and
		' OrganizationID become -1, texts become empty, both dates become Today and flags become
		' False.
		If iRowIndex < 0 Then
			piInvoiceID = 0
			piDeliveryID = 0
			piDeliveryInstID = 0
			piOrderID = 0
			piOrderInstID = 0
			piInvoiceCusID = 0
			piCurrencyID = -1
			piEmployeeID = 0
			piOrganizationID = -1
			psCompanyNameBranch = ""
			psInvoiceNo = ""
			psDeliveryNo = ""
			psOrderNo = ""
			psOfferNo = ""
			pyInvoiceDate = Today
			psProductNameNo = ""
			pdDeliveryQuantity = 0
			pmInvoiceExtended = 0
			pmInvoiceDiscountSum = 0
			pmOrderPrice = 0
			pmOrderFee = 0
			pcOrderCharge = 0
			pcOfferTax = 0
			pcOfferGST = 0
			pyCollectionDate = Today
			ptInvoiceNote = ""
			pbDeliveryClear = False
			pbInvoiceDone = False
			pbInvoiceAfterInstClear = False
			pbOrderInstClear = False
			pbInvoiceInstPrint = False
			pbCollectionDone = False

		ElseIf Not IsDBNull(Me.Item(iRowIndex, 0)) Then
			With _ShowColumn
				piInvoiceID = Me.Item(iRowIndex, 0)
				piDeliveryID = Me.Item(iRowIndex, 1)
				piDeliveryInstID = Me.Item(iRowIndex, 2)
				piOrderID = Me.Item(iRowIndex, 3)
				piOrderInstID = Me.Item(iRowIndex, 4)
				piInvoiceCusID = Me.Item(iRowIndex, 5)
				piCurrencyID = Me.Item(iRowIndex, 6)
				piEmployeeID = Me.Item(iRowIndex, 7)
				piOrganizationID = Me.Item(iRowIndex, 8)
				psCompanyNameBranch = Me.Item(iRowIndex, 9)
				psInvoiceNo = Me.Item(iRowIndex, 10)
				psDeliveryNo = Me.Item(iRowIndex, 11)
				psOrderNo = Me.Item(iRowIndex, 12)
				psOfferNo = Me.Item(iRowIndex, 13)
				pyInvoiceDate = Me.Item(iRowIndex, 14)
				psProductNameNo = Me.Item(iRowIndex, 15)
				pdDeliveryQuantity = Me.Item(iRowIndex, 16)
				pmInvoiceExtended = Me.Item(iRowIndex, 19)
				pmInvoiceDiscountSum = Me.Item(iRowIndex, 20)
				pmOrderPrice = Me.Item(iRowIndex, 21)
				pmOrderFee = Me.Item(iRowIndex, 22)
				pcOrderCharge = Me.Item(iRowIndex, 23)
				pcOfferTax = Me.Item(iRowIndex, 24)
				pcOfferGST = Me.Item(iRowIndex, 25)
				pyCollectionDate = Me.Item(iRowIndex, 26)
				ptInvoiceNote = Me.Item(iRowIndex, 27)
				pbDeliveryClear = Me.Item(iRowIndex, 28)
				pbInvoiceDone = Me.Item(iRowIndex, 29)
				pbInvoiceAfterInstClear = Me.Item(iRowIndex, 30)
				pbOrderInstClear = Me.Item(iRowIndex, 31)
				pbInvoiceInstPrint = Me.Item(iRowIndex, 32)
				pbCollectionDone = Me.Item(iRowIndex, 33)
			End With
		Else

			' When InvoiceID is DBNull, the same defaults as for a missing current row are
			' applied.
			piInvoiceID = 0
			piDeliveryID = 0
			piDeliveryInstID = 0
			piOrderID = 0
			piOrderInstID = 0
			piInvoiceCusID = 0
			piCurrencyID = -1
			piEmployeeID = 0
			piOrganizationID = -1
			psCompanyNameBranch = ""
			psInvoiceNo = ""
			psDeliveryNo = ""
			psOrderNo = ""
			psOfferNo = ""
			pyInvoiceDate = Today
			psProductNameNo = ""
			pdDeliveryQuantity = 0
			pmInvoiceExtended = 0
			pmInvoiceDiscountSum = 0
			pmOrderPrice = 0
			pmOrderFee = 0
			pcOrderCharge = 0
			pcOfferTax = 0
			pcOfferGST = 0
			pyCollectionDate = Today
			ptInvoiceNote = ""
			pbDeliveryClear = False
			pbInvoiceDone = False
			pbInvoiceAfterInstClear = False
			pbOrderInstClear = False
			pbInvoiceInstPrint = False
			pbCollectionDone = False

		End If
	End Sub
	''' <summary>
	''' Applies the joined ViewBy… filter to the loaded rows. It returns early when that filter is
	''' already set and the view is bound; otherwise it unbinds, sets RowFilter and rebinds so the
	''' grid redraws from the filtered view. Example: ViewByProductNameNo = "bolt" with the other
	''' ViewBy properties unset gives "InvoiceInstID &gt;0  AND ProductNameNo LIKE '%bolt%' ".
	''' </summary>
	Private Sub sbrViewCustomerInvoice()
		If dvCustomerInvoice.RowFilter = vsFilterInvoiceInstID + vsFilterDeliveryInstID + vsFilterOrderInstID + vsFilterProductNameNo AndAlso Me.DataSource Is dvCustomerInvoice Then Exit Sub
		Me.DataSource = Nothing
		dvCustomerInvoice.RowFilter = vsFilterInvoiceInstID + vsFilterDeliveryInstID + vsFilterOrderInstID + vsFilterProductNameNo
		Me.DataSource = dvCustomerInvoice
	End Sub

	''' <summary>
	''' 0 (the default) selects rows with InvoiceInstID above 0, -2 selects rows equal to 0, and -3
	''' selects 0 or more. Any other value, including -1, becomes an exact match.
	''' </summary>
	Public WriteOnly Property FindByInvoiceInstID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value ' Integer < 0 is All record. Integer > 0 is Specific Record 
				Case 0
					fsFindInvoiceInstID = " InvoiceInstID > 0 "
				Case -2
					fsFindInvoiceInstID = " InvoiceInstID = 0 "
				Case -3
					fsFindInvoiceInstID = " InvoiceInstID >= 0 "
				Case Else
					fsFindInvoiceInstID = " InvoiceInstID = " & Value
			End Select
		End Set
	End Property
	''' <summary>
	''' 0 removes the condition, -2 keeps rows with FieldID 0 and -3 keeps rows above 0. Any other
	''' value, negatives included, becomes an exact match.
	''' </summary>
	Public WriteOnly Property FindByFieldID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value ' Integer < 0 is All record. Integer > 0 is Specific Record 
				Case 0
					fsFindFieldID = ""
				Case -2
					fsFindFieldID = " AND FieldID =0 "
				Case -3
					fsFindFieldID = " AND FieldID >0 "
				Case Else
					fsFindFieldID = " AND FieldID = " & Value
			End Select
		End Set
	End Property
	''' <summary>
	''' Same mapping as FindByFieldID, applied to CustomerID.
	''' </summary>
	Public WriteOnly Property FindByCustomerID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value ' Integer < 0 is All record. Integer > 0 is Specific Record 
				Case 0
					fsFindCustomerID = ""
				Case -2
					fsFindCustomerID = " AND CustomerID =0 "
				Case -3
					fsFindCustomerID = " AND CustomerID >0 "
				Case Else
					fsFindCustomerID = " AND CustomerID = " & Value
			End Select
		End Set
	End Property
	''' <summary>
	''' Same mapping as FindByFieldID, applied to InvoiceCusID.
	''' </summary>
	Public WriteOnly Property FindByInvoiceCusID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value ' Integer < 0 is All record. Integer > 0 is Specific Record 
				Case 0
					fsFindInvoiceCusID = ""
				Case -2
					fsFindInvoiceCusID = " AND InvoiceCusID =0 "
				Case -3
					fsFindInvoiceCusID = " AND InvoiceCusID >0 "
				Case Else
					fsFindInvoiceCusID = " AND InvoiceCusID = " & Value
			End Select
		End Set
	End Property
	''' <summary>
	''' Unlike the ID filters above, 0 here is an exact match on OrganizationID 0, and -2 removes
	''' the condition. -3 keeps values above 0, and any other negative such as -1 becomes
	''' "OrganizationID = -1".
	''' </summary>
	Public WriteOnly Property FindByORGANIZATION_ID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value ' Integer < 0 is All record. Integer > 0 is Specific Record 
				Case Is >= 0
					fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
				Case -2
					fsFindORGANIZATION_ID = ""
				Case -3
					fsFindORGANIZATION_ID = " AND OrganizationID >0 "
				Case Else
					fsFindORGANIZATION_ID = " AND OrganizationID = " & Value
			End Select
		End Set
	End Property
	''' <summary>
	''' Same mapping as FindByORGANIZATION_ID, applied to PaymentID.
	''' </summary>
	Public WriteOnly Property FindByPaymentID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value ' Integer < 0 is All record. Integer > 0 is Specific Record 
				Case Is >= 0
					fsFindPaymentID = " AND PaymentID = " & Value
				Case -2
					fsFindPaymentID = ""
				Case -3
					fsFindPaymentID = " AND PaymentID >0 "
				Case Else
					fsFindPaymentID = " AND PaymentID = " & Value
			End Select
		End Set
	End Property
	''' <summary>
	''' Single quotes are doubled and the value is sent as an N'' Unicode literal, so A'1 becomes
	''' N'A''1'. An empty string or Nothing, which VB compares equal to "", removes the condition.
	''' </summary>
	Public WriteOnly Property FindByInvoiceNo() As String
		Set(ByVal Value As String)
			If Value <> "" Then
				fsFindInvoiceNo = " AND InvoiceNo = N'" & Replace(Value, "'", "''") & "'"
			Else
				fsFindInvoiceNo = ""
			End If
		End Set
	End Property
	''' <summary>
	''' Same quoting and empty rule as FindByInvoiceNo, applied to DeliveryNo.
	''' </summary>
	Public WriteOnly Property FindByDeliveryNo() As String
		Set(ByVal Value As String)
			If Value <> "" Then
				fsFindDeliveryNo = " AND DeliveryNo = N'" & Replace(Value, "'", "''") & "'"
			Else
				fsFindDeliveryNo = ""
			End If
		End Set
	End Property
	''' <summary>
	''' None, or any value other than Yes and No, removes the condition.
	''' </summary>
	Public WriteOnly Property FindByInvoicePrint() As eBoolean
		Set(ByVal Value As eBoolean)
			Select Case Value
				Case eBoolean.No
					fsFindInvoicePrint = " AND InvoicePrint = 0 "
				Case eBoolean.Yes
					fsFindInvoicePrint = " AND InvoicePrint = 1 "
				Case Else
					fsFindInvoicePrint = ""
			End Select
		End Set
	End Property
	Public WriteOnly Property FindByCollectionDone() As eBoolean
		Set(ByVal Value As eBoolean)
			Select Case Value
				Case eBoolean.No
					fsFindCollectionDone = " AND CollectionDone = 0 "
				Case eBoolean.Yes
					fsFindCollectionDone = " AND CollectionDone = 1 "
				Case Else
					fsFindCollectionDone = ""
			End Select
		End Set
	End Property
	''' <summary>
	''' The zero Date removes the date condition. Any other value matches that single day and clears
	''' the stored From and Till, so a later From or Till starts a new range.
	''' </summary>
	Public WriteOnly Property FindByInvoiceDate() As Date
		Set(ByVal Value As Date)
			_FindByInvoiceDate = Value
			If Value <> #12:00:00 AM# Then
				fsFindInvoicePeriod = " AND InvoiceDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindInvoicePeriod = ""
			End If
			_FindFromInvoiceDate = #12:00:00 AM#
			_FindTillInvoiceDate = #12:00:00 AM#
		End Set
	End Property
	Public WriteOnly Property FindFromInvoiceDate() As Date
		Set(ByVal Value As Date)
			_FindFromInvoiceDate = Value
			If Value <> #12:00:00 AM# Then
				' An unset Till is still the zero Date and so lies below any From; it is moved to
				' the fixed upper bound. A Till earlier than From is raised to From, giving a
				' one-day range. Example: From set to day D with Till unset gives D to the upper
				' bound, and a later Till of D+5 narrows this to D through D+5.
				If _FindTillInvoiceDate < _FindFromInvoiceDate Then
					If _FindTillInvoiceDate = #12:00:00 AM# Then
						_FindTillInvoiceDate = #12/31/2078#
					Else
						_FindTillInvoiceDate = _FindFromInvoiceDate
					End If
				End If
				' ToString("yyy-MM-dd") writes a four-digit year as year-month-day text for SQL
				' Server to compare with InvoiceDate.
				fsFindInvoicePeriod = " AND InvoiceDate BETWEEN '" & _FindFromInvoiceDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillInvoiceDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				' Setting From to the zero Date drops the whole period condition even when Till
				' was set, although _FindTillInvoiceDate keeps its value.
				fsFindInvoicePeriod = ""
			End If
			_FindByInvoiceDate = #12:00:00 AM#
		End Set
	End Property
	Public WriteOnly Property FindTillInvoiceDate() As Date
		Set(ByVal Value As Date)
			_FindTillInvoiceDate = Value
			If Value <> #12:00:00 AM# Then
				' An unset From is moved to the fixed lower bound, so Till alone means "up to
				' Till". A From later than Till is lowered to Till.
				If _FindFromInvoiceDate > _FindTillInvoiceDate OrElse _FindFromInvoiceDate = #12:00:00 AM# Then
					If _FindFromInvoiceDate = #12:00:00 AM# Then
						_FindFromInvoiceDate = #1/1/1920#
					Else
						_FindFromInvoiceDate = _FindTillInvoiceDate
					End If
				End If
				fsFindInvoicePeriod = " AND InvoiceDate BETWEEN '" & _FindFromInvoiceDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillInvoiceDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindInvoicePeriod = ""
			End If
			_FindByInvoiceDate = #12:00:00 AM#
		End Set
	End Property
	''' <summary>
	''' Same rules as FindByInvoiceDate, applied to CollectionDate.
	''' </summary>
	Public WriteOnly Property FindByCollectionDate() As Date
		Set(ByVal Value As Date)
			_FindByCollectionDate = Value
			If Value <> #12:00:00 AM# Then
				fsFindCollectionPeriod = " AND CollectionDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindCollectionPeriod = ""
			End If
			_FindFromCollectionDate = #12:00:00 AM#
			_FindTillCollectionDate = #12:00:00 AM#
		End Set
	End Property
	''' <summary>
	''' Same pairing as FindFromInvoiceDate: an unset Till goes to the fixed upper bound, and an
	''' earlier Till is raised to From.
	''' </summary>
	Public WriteOnly Property FindFromCollectionDate() As Date
		Set(ByVal Value As Date)
			_FindFromCollectionDate = Value
			If Value <> #12:00:00 AM# Then
				If _FindTillCollectionDate < _FindFromCollectionDate Then
					If _FindTillCollectionDate = #12:00:00 AM# Then
						_FindTillCollectionDate = #12/31/2078#
					Else
						_FindTillCollectionDate = _FindFromCollectionDate
					End If
				End If
				fsFindCollectionPeriod = " AND CollectionDate BETWEEN '" & _FindFromCollectionDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillCollectionDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindCollectionPeriod = ""
			End If
			_FindByCollectionDate = #12:00:00 AM#
		End Set
	End Property
	''' <summary>
	''' Same pairing as FindTillInvoiceDate: an unset From goes to the fixed lower bound, and a
	''' later From is lowered to Till.
	''' </summary>
	Public WriteOnly Property FindTillCollectionDate() As Date
		Set(ByVal Value As Date)
			_FindTillCollectionDate = Value
			If Value <> #12:00:00 AM# Then
				If _FindFromCollectionDate > _FindTillCollectionDate OrElse _FindFromCollectionDate = #12:00:00 AM# Then
					If _FindFromCollectionDate = #12:00:00 AM# Then
						_FindFromCollectionDate = #1/1/1920#
					Else
						_FindFromCollectionDate = _FindTillCollectionDate
					End If
				End If
				fsFindCollectionPeriod = " AND CollectionDate BETWEEN '" & _FindFromCollectionDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillCollectionDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindCollectionPeriod = ""
			End If
			_FindByCollectionDate = #12:00:00 AM#
		End Set
	End Property

	''' <summary>
	''' Unlike the FindBy… properties, these filter the rows already loaded and take effect at once.
	''' Any value of 0 or less shows every row with InvoiceInstID above 0.
	''' </summary>
	Public WriteOnly Property ViewByInvoiceInstID() As Integer
		Set(ByVal Value As Integer)
			If Value > 0 Then
				vsFilterInvoiceInstID = "InvoiceInstID = " & Value.ToString
			Else
				vsFilterInvoiceInstID = "InvoiceInstID >0 "
			End If
			Call sbrViewCustomerInvoice()
		End Set
	End Property
	''' <summary>
	''' A value of 0 or less removes the DeliveryInstID condition.
	''' </summary>
	Public WriteOnly Property ViewByDeliveryInstID() As Integer
		Set(ByVal Value As Integer)
			If Value > 0 Then
				vsFilterDeliveryInstID = " AND DeliveryInstID = " & Value.ToString
			Else
				vsFilterDeliveryInstID = ""
			End If
			Call sbrViewCustomerInvoice()
		End Set
	End Property
	''' <summary>
	''' A value of 0 or less removes the OrderInstID condition.
	''' </summary>
	Public WriteOnly Property ViewByOrderInstID() As Integer
		Set(ByVal Value As Integer)
			If Value > 0 Then
				vsFilterOrderInstID = " AND OrderInstID = " & Value.ToString
			Else
				vsFilterOrderInstID = ""
			End If
			Call sbrViewCustomerInvoice()
		End Set
	End Property
	''' <summary>
	''' LIKE '%…%' in DataView filter syntax matches the text anywhere in ProductNameNo. Quotes are
	''' doubled as in the query filters.
	''' </summary>
	Public WriteOnly Property ViewByProductNameNo() As String
		Set(ByVal Value As String)
			If Value <> "" Then
				vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & Replace(Value, "'", "''") & "%' "
			Else
				vsFilterProductNameNo = ""
			End If
			Call sbrViewCustomerInvoice()
		End Set
	End Property

	''' <summary>
	''' Takes effect only at the next LoadCustomerInvoice, where the text is placed after ORDER BY.
	''' </summary>
	Public Property SortBy() As eSortOrder
		Get
			SortBy = _SortBy
		End Get
		Set(ByVal Value As eSortOrder)
			_SortBy = Value
			Select Case Value
				Case eSortOrder.InvoiceID
					osSortCustomerInvoice = " InvoiceID "
				Case eSortOrder.InvoiceID_Desc
					osSortCustomerInvoice = " InvoiceID DESC "
				Case eSortOrder.DeliveryID
					osSortCustomerInvoice = " DeliveryID "
				Case eSortOrder.DeliveryID_Desc
					osSortCustomerInvoice = " DeliveryID DESC "
				Case eSortOrder.OrderID
					osSortCustomerInvoice = " OrderID "

				Case eSortOrder.OrderID_Desc
					osSortCustomerInvoice = " OrderID DESC "
			End Select
		End Set
	End Property

	''' <summary>
	''' Replaces the grid's table style with a new one of 34 columns. Every column starts hidden at
	''' width 0 and is then widened according to the chosen style. Widths come from the grid's width
	''' at the moment the property is set.
	''' </summary>
	Public Property ShowColumn() As eGridStyle
		Get
			ShowColumn = _ShowColumn
		End Get
		Set(ByVal Value As eGridStyle)
			_ShowColumn = Value

			Me.TableStyles.Clear()
			Dim tsCustomerInvoice As New DataGridTableStyle
			Dim csInvoiceID, csInvoiceCusID, csInvoiceNo, csInvoiceDate, csInvoiceNote As DataGridTextBoxColumn
			Dim csInvoiceInstPrint, csInvoiceDone, csInvoiceAfterInstClear As DataGridBoolColumn
			Dim csEmployeeID, csOrderNo, csOfferNo, csOrderID, csOrderInstID As DataGridTextBoxColumn
			Dim csOrderInstClear As DataGridBoolColumn
			Dim csProductNameNo As DataGridTextBoxColumn
			Dim csCompanyNameBranch As DataGridTextBoxColumn
			Dim csCollectionDate As DataGridTextBoxColumn
			Dim csCollectionDone As DataGridBoolColumn
			Dim csDeliveryID, csDeliveryInstID, csDeliveryQuantity, csDeliveryNo As DataGridTextBoxColumn
			Dim csDeliveryClear As DataGridBoolColumn
			Dim csCurrencyID, csOrganizationID As DataGridTextBoxColumn
			Dim csUnitSign, csSymbol As DataGridTextBoxColumn
			Dim csOrderPrice As DataGridTextBoxColumn
			Dim csOrderFee As DataGridTextBoxColumn
			Dim csOrderCharge As DataGridTextBoxColumn
			Dim csOfferTax As DataGridTextBoxColumn
			Dim csOfferGST As DataGridTextBoxColumn

			Dim csInvoiceExtended, csInvoiceDiscountSum As DataGridTextBoxColumn

			With tsCustomerInvoice
				' Ties this style to the table filled in sbrFillCustomerInvoiceGrid.
				.MappingName = "dtCustomerInvoice_Delivery"

				.AlternatingBackColor = Color.WhiteSmoke
			End With

			csInvoiceID = New DataGridTextBoxColumn
			With csInvoiceID
				.MappingName = "InvoiceID"
				.HeaderText = "InvID"
				.Width = 0
			End With
			csDeliveryID = New DataGridTextBoxColumn
			With csDeliveryID
				.MappingName = "DeliveryID"
				.HeaderText = "DelID"
				.Width = 0
			End With
			csDeliveryInstID = New DataGridTextBoxColumn
			With csDeliveryInstID
				.MappingName = "DeliveryInstID"
				.HeaderText = "DelIID"
				.Width = 0
			End With
			csOrderInstID = New DataGridTextBoxColumn
			With csOrderInstID
				.MappingName = "OrderInstID"
				.HeaderText = "OrdIID"
				.Width = 0
			End With
			csOrderID = New DataGridTextBoxColumn
			With csOrderID
				.MappingName = "OrderID"
				.HeaderText = "OrdID"
				.Width = 0
			End With
			csInvoiceCusID = New DataGridTextBoxColumn
			With csInvoiceCusID
				.MappingName = "InvoiceCusID"
				.HeaderText = "IcsID"
				.Width = 0
			End With
			csCurrencyID = New DataGridTextBoxColumn
			With csCurrencyID
				.MappingName = "CurrencyID"
				.HeaderText = "CurID"
				.Width = 0
			End With
			csEmployeeID = New DataGridTextBoxColumn
			With csEmployeeID
				.MappingName = "EmployeeID"
				.HeaderText = "EmpID"
				.Width = 0
			End With
			csOrganizationID = New DataGridTextBoxColumn
			With csOrganizationID
				.MappingName = "OrganizationID"
				.HeaderText = "OrgID"
				.Width = 0
			End With
			csInvoiceNo = New DataGridTextBoxColumn
			With csInvoiceNo
				.MappingName = "InvoiceNo"
				.HeaderText = "Invoice No"
				.Width = 0
			End With
			csDeliveryNo = New DataGridTextBoxColumn
			With csDeliveryNo
				.MappingName = "DeliveryNo"
				.HeaderText = "DO No"
				.Width = 0
			End With
			csOrderNo = New DataGridTextBoxColumn
			With csOrderNo
				.MappingName = "OrderNo"
				.HeaderText = "Order No"
				.Width = 0
			End With
			csOfferNo = New DataGridTextBoxColumn
			With csOfferNo
				.MappingName = "OfferNo"
				.HeaderText = "Offer No"
				.Width = 0
			End With
			csInvoiceDate = New DataGridTextBoxColumn
			With csInvoiceDate
				.MappingName = "InvoiceDate"
				.HeaderText = "Inv Date"
				.Format = mdiBusinessSuite2.FORMAT_DATE
				.Width = 0
			End With
			csCollectionDate = New DataGridTextBoxColumn
			With csCollectionDate
				.MappingName = "CollectionDate"
				.HeaderText = "Col Date"
				.Format = mdiBusinessSuite2.FORMAT_DATE
				.Width = 0
			End With
			csDeliveryQuantity = New DataGridTextBoxColumn
			With csDeliveryQuantity
				.MappingName = "DeliveryQuantity"
				.HeaderText = "Del Qty"
				.Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
				.Width = 0
			End With
			csUnitSign = New DataGridTextBoxColumn
			With csUnitSign
				.MappingName = "UnitSign"
				.HeaderText = "Unit"
				.Width = 0
				.ReadOnly = True
			End With
			csSymbol = New DataGridTextBoxColumn
			With csSymbol
				.MappingName = "Symbol"
				.HeaderText = "Sym"
				.Width = 0
			End With
			csOrderPrice = New DataGridTextBoxColumn
			With csOrderPrice
				.MappingName = "OrderPrice"
				.HeaderText = "Price"
				.Format = mdiBusinessSuite2.FORMAT_UNIT_PRICE
				.Width = 0
			End With
			csOrderFee = New DataGridTextBoxColumn
			With csOrderFee
				.MappingName = "OrderFee"
				.HeaderText = "Fee"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With
			csOrderCharge = New DataGridTextBoxColumn
			With csOrderCharge
				.MappingName = "OrderCharge"
				.HeaderText = "Chrg"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With
			csOfferTax = New DataGridTextBoxColumn
			With csOfferTax
				.MappingName = "OfferTax"
				.HeaderText = "Tax"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With
			csOfferGST = New DataGridTextBoxColumn
			With csOfferGST
				.MappingName = "OfferGST"
				.HeaderText = "GST"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With
			csInvoiceExtended = New DataGridTextBoxColumn
			With csInvoiceExtended
				.MappingName = "InvoiceExtended"
				.HeaderText = "Extended"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With
			csInvoiceDiscountSum = New DataGridTextBoxColumn
			With csInvoiceDiscountSum
				.MappingName = "InvoiceDiscountSum"
				.HeaderText = "Gross"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With
			csInvoiceNote = New DataGridTextBoxColumn
			With csInvoiceNote
				.MappingName = "InvoiceNote"
				.HeaderText = "Note"
				.Width = 0
			End With
			csCompanyNameBranch = New DataGridTextBoxColumn
			With csCompanyNameBranch
				.MappingName = "CompanyNameBranch"
				.HeaderText = "Company"
				.Width = 0
			End With
			csProductNameNo = New DataGridTextBoxColumn
			With csProductNameNo
				.MappingName = "ProductNameNo"
				.HeaderText = "Product"
				.Width = 0
			End With
			csInvoiceInstPrint = New DataGridBoolColumn
			With csInvoiceInstPrint
				.MappingName = "InvoiceInstPrint"
				.HeaderText = "Inv Prt"
				.Width = 0
			End With
			csCollectionDone = New DataGridBoolColumn
			With csCollectionDone
				.MappingName = "CollectionDone"
				.HeaderText = "Col'd"
				.Width = 0
			End With
			csDeliveryClear = New DataGridBoolColumn
			With csDeliveryClear
				.MappingName = "DeliveryClear"
				.HeaderText = "Del Clr"
				.Width = 0
			End With
			csInvoiceDone = New DataGridBoolColumn
			With csInvoiceDone
				.MappingName = "InvoiceDone"
				.HeaderText = "Inv'd"
				.Width = 0
			End With
			csInvoiceAfterInstClear = New DataGridBoolColumn
			With csInvoiceAfterInstClear
				.MappingName = "InvoiceAfterInstClear"
				.HeaderText = "IACOC"
				.Width = 0
			End With
			csOrderInstClear = New DataGridBoolColumn
			With csOrderInstClear
				.MappingName = "OrderInstClear"
				.HeaderText = "CO Clr"
				.Width = 0
			End With

			With tsCustomerInvoice.GridColumnStyles

				Select Case _ShowColumn
					' Only six columns get a width here: product, delivery quantity, gross,
					' collection date and the two check boxes.
					Case eGridStyle.CustomerInvoice_Auto ' Invoice Grid
						' The proportional columns share the width left after the row header and
						' 150 pixels for the fixed columns. For a grid 800 wide that leaves 593,
						' giving Product 356 (0.6) and Del Qty and Gross 119 each (0.2);
						' fractional results are rounded when converted to Integer.
						csProductNameNo.Width = (Me.Width - iRowHeaderWidth - 150) * 0.6
						With csDeliveryQuantity
							.Width = (Me.Width - iRowHeaderWidth - 150) * 0.2
							.Alignment = HorizontalAlignment.Right
						End With
						With csInvoiceDiscountSum
							.Width = (Me.Width - iRowHeaderWidth - 150) * 0.2
							.Alignment = HorizontalAlignment.Right
						End With
						csCollectionDate.Width = 70
						With csCollectionDone
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
						With csOrderInstClear
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
					Case eGridStyle.CustomerInvoiceQuery_Auto   ' QueryInvoice
						' The query style reserves 400 for its fixed 70- and 40-wide columns. For
						' a grid 800 wide, the remaining 343 gives Product 154, Del Qty, Gross and
						' Note 51 each, and Unit 34.
						csProductNameNo.Width = (Me.Width - iRowHeaderWidth - 400) * 0.45
						csInvoiceDate.Width = 70
						csInvoiceNo.Width = 70
						csDeliveryNo.Width = 70
						With csDeliveryQuantity
							.Width = (Me.Width - iRowHeaderWidth - 400) * 0.15
							.Alignment = HorizontalAlignment.Right
						End With
						With csInvoiceDiscountSum
							.Width = (Me.Width - iRowHeaderWidth - 400) * 0.15
							.Alignment = HorizontalAlignment.Right
						End With
						csUnitSign.Width = (Me.Width - iRowHeaderWidth - 400) * 0.1
						With csSymbol
							.Width = 40
							.Alignment = HorizontalAlignment.Right
						End With
						csCollectionDate.Width = 70
						csInvoiceNote.Width = (Me.Width - iRowHeaderWidth - 400) * 0.15
						With csInvoiceInstPrint
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
						With csCollectionDone
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
				End Select

				' The add order fixes each column's position, and sbrTransferToVariable relies on
				' it when reading cells by index. Inserting or moving a column here shifts every
				' index after it.
				.Add(csInvoiceID)
				.Add(csDeliveryID)
				.Add(csDeliveryInstID)
				.Add(csOrderID)
				.Add(csOrderInstID)
				.Add(csInvoiceCusID)
				.Add(csCurrencyID)
				.Add(csEmployeeID)
				.Add(csOrganizationID)
				.Add(csCompanyNameBranch)
				.Add(csInvoiceNo)
				.Add(csDeliveryNo)
				.Add(csOrderNo)
				.Add(csOfferNo)
				.Add(csInvoiceDate)
				.Add(csProductNameNo)
				.Add(csDeliveryQuantity)
				.Add(csUnitSign)
				.Add(csSymbol)
				.Add(csInvoiceExtended)
				.Add(csInvoiceDiscountSum)
				.Add(csOrderPrice)
				.Add(csOrderFee)
				.Add(csOrderCharge)
				.Add(csOfferTax)
				.Add(csOfferGST)
				.Add(csCollectionDate)
				.Add(csInvoiceNote)
				.Add(csDeliveryClear)
				.Add(csInvoiceDone)
				.Add(csInvoiceAfterInstClear)
				.Add(csOrderInstClear)
				.Add(csInvoiceInstPrint)
				.Add(csCollectionDone)

			End With
			Me.TableStyles.Add(tsCustomerInvoice)
		End Set
	End Property

#End Region

End Class
