' Loads supplier bill rows from the vSupplierBill_MaterialReceive view into a read-only DataGrid
' and lets its host narrow, sort, lay out and read them. The Find properties and SortBy only build
' SQL fragments stored in fields. Nothing reaches the database until LoadSupplierBill runs, which
' joins those fragments into one SELECT and binds the result through a DataView. The View
' properties instead change that DataView's RowFilter at once, filtering rows already loaded
' without a new query. ShowColumn builds the column layout, and TransferToVariable copies the
' current row into the public fields by column position, so it depends on the column order
' ShowColumn adds.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class SupplierBillGrid
	Inherits System.Windows.Forms.DataGrid

	''' <summary>
	''' Seeds the three fragments that must never be empty. The WHERE text must open with a
	''' condition because every other find fragment starts with AND. The ORDER BY needs a column.
	''' The view filter must likewise open with a condition the other view fragments can append to.
	''' All other fragments start as Nothing, which concatenates as empty text.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
		fsFindBillID = " BillID > 0 "
		osSortSupplierBill = " BillID "
		vsFilterBillInstID = "BillInstID >0 "

	End Sub

	''' <summary>
	''' A new instance of the main form type is created for each grid, and each load reads the
	''' server, database and credential settings from it when building the connection string.
	''' </summary>
	Private MDI As New mdiBusinessSuite2

#Region " Public Procedures "
	''' <summary>
	''' Refreshes the grid from the database using the current find and sort settings.
	''' NotLoadDataSet reads False only while the fill runs, so any code that checks it during the
	''' fill, such as a handler triggered by the rebind, can tell a reload is in progress.
	''' </summary>
	Public Sub LoadSupplierBill()
		_NotLoadDataSet = False
		sbrFillSupplierBillGrid()
		_NotLoadDataSet = True
	End Sub

	''' <summary>
	''' Copies the selected row into the public fields. Call it after the current row changes,
	''' because the fields are not kept in step on their own.
	''' </summary>
	Public Sub TransferToVariable()
		sbrTransferToVariable()
	End Sub
#End Region
#Region " Public Properties "
	' Public Property
	Public ReadOnly Property RowCount() As Integer
		Get
			' Number of rows fetched by the last successful load. It ignores the View filters, so
			' it can exceed the rows shown, and it keeps its old value when a load fails.
			Return iRowCount
		End Get
	End Property

	Public ReadOnly Property RowIndex() As Integer
		Get
			' Row index captured by the last TransferToVariable call, not the live
			' CurrentRowIndex; it is negative when there was no current row.
			Return iRowIndex
		End Get
	End Property

	Public ReadOnly Property DataSet() As DataSet
		Get
			' The same DataSet instance is returned across loads, and each load clears and refills
			' it, so a caller holding this reference sees the new rows.
			Return dsSupplierBill
		End Get
	End Property

	Public ReadOnly Property NotLoadDataSet() As Boolean
		Get
			Return _NotLoadDataSet
		End Get
	End Property

	''' <summary>
	''' Maps eDesign.No to False and any other value to True in bDesign.
	''' </summary>
	Public WriteOnly Property Designing() As eDesign
		Set(ByVal Value As eDesign)
			If Value = eDesign.No Then
				bDesign = False
			Else
				bDesign = True
			End If
		End Set
	End Property
#End Region
	Private iRowCount As Integer
	Private iRowIndex As Integer
	''' <summary>
	''' True at all times except during the fill inside LoadSupplierBill.
	''' </summary>
	Private _NotLoadDataSet As Boolean = True
	Private bDesign As Boolean
	''' <summary>
	''' Connection string, rebuilt on each fill from the current settings.
	''' </summary>
	Private sEagleControlString As String
	''' <summary>
	''' Replaced by a new view over the table on each successful fill, so the RowFilter of the
	''' previous view is dropped until a View setter reapplies it.
	''' </summary>
	Private dvSupplierBill As New DataView
	Private dsSupplierBill As New DataSet
	''' <summary>
	''' Width in pixels reserved for the row header. ShowColumn subtracts it from the grid width
	''' before sharing the rest among the proportionally sized columns.
	''' </summary>
	Private iRowHeaderWidth As Integer = 57

#Region " Subroutines and Functions "

	''' <summary>
	''' Builds the connection string and the SELECT from the stored fragments, fills the reused
	''' DataSet and binds a fresh DataView. The grid is unbound and the DataSet cleared before the
	''' fill, so if the fill fails, a message box shows the error and the grid stays empty with no
	''' DataSource. SqlDataAdapter.Fill opens and closes the connection itself.
	''' </summary>
	Private Sub sbrFillSupplierBillGrid()
		Dim sSQL As String
		Dim sbjEagleControlDB As SqlCommand
		Dim cnnEagleControlDB As SqlConnection
		Dim sdaEagleControlDB As SqlDataAdapter
		Dim exp As Exception

		' Fill Organization Query
		If MDI.USER_ID = "" Then
			' An empty user ID selects Windows integrated authentication. Otherwise, local admin
			' mode logs in as sa with the SA password, and any other case uses the stored user ID
			' and password.
			sEagleControlString = "Server=" & MDI.SERVER_NAME & _
			";DataBase =" & MDI.DATABASE & _
			";Integrated Security=SSPI; Trusted_Connection=yes; "
		Else
			If MDI.LOCAL_ADMIN Then
				sEagleControlString = "Server=" & MDI.SERVER_NAME & _
				"; DataBase =" & MDI.DATABASE & _
				"; User ID=sa; Password=" & MDI.SA_PASSWORD & _
				"; "
			Else
				sEagleControlString = "Server=" & MDI.SERVER_NAME & _
				"; DataBase =" & MDI.DATABASE & _
				"; User ID=" & MDI.USER_ID & _
				"; Password=" & MDI.PASSWORD & "; "
			End If
		End If

		cnnEagleControlDB = New SqlConnection(sEagleControlString)
		sbjEagleControlDB = New SqlCommand
		' Each find fragment after the first begins with AND or is empty, so plain concatenation
		' yields a well-formed statement. Example: the default BillID fragment, FindBySupplierID =
		' 12 and SortBy = BillID_Desc give WHERE  BillID > 0  AND SupplierID = 12 ORDER BY  BillID
		' DESC. Fragments that were never set are Nothing and add no text.
		sSQL = "SELECT * FROM vSupplierBill_MaterialReceive WHERE " & _
					fsFindBillID & fsFindBillInstID & fsFindReceiveID & fsFindFieldID & fsFindSupplierID & _
					fsFindMaterialID & fsFindORGANIZATION_ID & fsFindBillNo & fsFindReceiveNo & fsFindBillPaymentDone & _
					fsFindBill & fsFindBillPeriod & fsFindPaymentPeriod & _
					" ORDER BY " & osSortSupplierBill
		sdaEagleControlDB = New SqlDataAdapter(sSQL, cnnEagleControlDB)

		' Unbinding first keeps the grid from showing or touching rows while the DataSet is
		' cleared and refilled.
		Me.DataSource = Nothing
		dsSupplierBill.Clear()
		Try
			' The table name must equal the MappingName in ShowColumn's table style. Otherwise the
			' style, its hidden columns and the column positions TransferToVariable relies on
			' would not apply.
			sdaEagleControlDB.Fill(dsSupplierBill, "dtSupplierBill_MaterialReceive")

			iRowCount = dsSupplierBill.Tables("dtSupplierBill_MaterialReceive").Rows.Count
			' The new view starts with an empty RowFilter, so the stored view filter fragments
			' have no effect after a reload until a View property is set again.
			dvSupplierBill = New DataView(dsSupplierBill.Tables("dtSupplierBill_MaterialReceive"))
			' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
			dvSupplierBill.AllowNew = False
			Me.DataSource = dvSupplierBill

		Catch exp
			MsgBox(exp.Message)
		End Try

	End Sub

	''' <summary>
	''' Reads each value by column position on the current row. The positions follow the Add order
	''' in ShowColumn: OrganizationID is at 9, DiscrepancyNo at 15 is skipped, and UnitSign and
	''' Symbol at 19 and 20 are skipped. Any change to that order must be repeated here.
	''' </summary>
	Private Sub sbrTransferToVariable()
		iRowIndex = Me.CurrentRowIndex
		If iRowIndex >= 0 Then
			' Only column 0 is checked for DBNull. A null BillID falls through to the same
			' defaults used when there is no current row.
			If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
				piBillID = CInt(Me.Item(iRowIndex, 0))
				piBillInstID = CInt(Me.Item(iRowIndex, 1))
				piReceiveID = CInt(Me.Item(iRowIndex, 2))
				piReceiveInstID = CInt(Me.Item(iRowIndex, 3))
				piDiscrepancyInstID = CInt(Me.Item(iRowIndex, 4))
				piPurchaseID = CInt(Me.Item(iRowIndex, 5))
				piPurchaseInstID = CInt(Me.Item(iRowIndex, 6))
				piSupplierID = CInt(Me.Item(iRowIndex, 7))
				piEmployeeID = CInt(Me.Item(iRowIndex, 8))
				piOrganizationID = CInt(Me.Item(iRowIndex, 9))

				psCompanyNameBranch = CStr(Me.Item(iRowIndex, 10))
				psPurchaseNo = CStr(Me.Item(iRowIndex, 11))
				psBillNo = CStr(Me.Item(iRowIndex, 12))
				pyBillDate = CDate(Me.Item(iRowIndex, 13))
				psReceiveNo = CStr(Me.Item(iRowIndex, 14))
				psDebitNo = CStr(Me.Item(iRowIndex, 16))
				psMaterialNameNo = CStr(Me.Item(iRowIndex, 17))

				pdReceiveQuantity = CDec(Me.Item(iRowIndex, 18))
				pmBillExtended = CDec(Me.Item(iRowIndex, 21))
				pmBillDiscountSum = CDec(Me.Item(iRowIndex, 22))
				pmPurchaseCost = CDec(Me.Item(iRowIndex, 23))
				pmPurchaseFee = CDec(Me.Item(iRowIndex, 24))
				pcPurchaseCharge = CDec(Me.Item(iRowIndex, 25))
				pmPurchaseSurcharge = CDec(Me.Item(iRowIndex, 26))
				pcPurchaseDiscount = CDec(Me.Item(iRowIndex, 27))
				pcQuoteTax = CDec(Me.Item(iRowIndex, 28))
				pcQuoteGST = CDec(Me.Item(iRowIndex, 29))

				ptBillNote = CStr(Me.Item(iRowIndex, 30))
				pyPaymentDate = CDate(Me.Item(iRowIndex, 31))
				pbDebitInstPrint = CBool(Me.Item(iRowIndex, 32))
				pbBillPaymentDone = CBool(Me.Item(iRowIndex, 33))
				pbBillAfterInstClear = CBool(Me.Item(iRowIndex, 34))
				pbPurchaseInstClear = CBool(Me.Item(iRowIndex, 35))
			Else
				' Defaults for a row with no BillID: zero IDs, empty text, today's date and False,
				' with OrganizationID set to -1 rather than 0.
				piBillID = 0
				piBillInstID = 0
				piReceiveID = 0
				piReceiveInstID = 0
				piDiscrepancyInstID = 0
				piPurchaseID = 0
				piPurchaseInstID = 0
				piSupplierID = 0
				piEmployeeID = 0
				piOrganizationID = -1

				psCompanyNameBranch = ""
				psPurchaseNo = ""
				psBillNo = ""
				pyBillDate = Today
				psReceiveNo = ""
				psDebitNo = ""
				psMaterialNameNo = ""

				pdReceiveQuantity = 0
				pmBillExtended = 0
				pmBillDiscountSum = 0
				pmPurchaseCost = 0
				pmPurchaseFee = 0
				pcPurchaseCharge = 0
				pmPurchaseSurcharge = 0
				pcPurchaseDiscount = 0
				pcQuoteTax = 0
				pcQuoteGST = 0

				ptBillNote = ""
				pyPaymentDate = Today
				pbDebitInstPrint = False
				pbBillPaymentDone = False
				pbBillAfterInstClear = False
				pbPurchaseInstClear = False

			End If
		Else
			' CurrentRowIndex is negative when nothing is selected, for example after an empty
			' result. The fields get the same defaults as for a null BillID, so callers never see
			' values left over from an earlier row.
			piBillID = 0
			piBillInstID = 0
			piReceiveID = 0
			piReceiveInstID = 0
			piDiscrepancyInstID = 0
			piPurchaseID = 0
			piPurchaseInstID = 0
			piSupplierID = 0
			piEmployeeID = 0
			piOrganizationID = -1

			psCompanyNameBranch = ""
			psPurchaseNo = ""
			psBillNo = ""
			pyBillDate = Today
			psReceiveNo = ""
			psDebitNo = ""
			psMaterialNameNo = ""

			pdReceiveQuantity = 0
			pmBillExtended = 0
			pmBillDiscountSum = 0
			pmPurchaseCost = 0
			pmPurchaseFee = 0
			pcPurchaseCharge = 0
			pmPurchaseSurcharge = 0
			pcPurchaseDiscount = 0
			pcQuoteTax = 0
			pcQuoteGST = 0

			ptBillNote = ""
			pyPaymentDate = Today
			pbDebitInstPrint = False
			pbBillPaymentDone = False
			pbBillAfterInstClear = False
			pbPurchaseInstClear = False

		End If
	End Sub

	''' <summary>
	''' Applies the combined view filter to the already loaded DataView without querying the
	''' database. The first fragment has no leading AND and each later one starts with AND or is
	''' empty, so the parts join into one RowFilter expression, for example BillInstID = 3 followed
	''' by AND MaterialID = 8.
	''' </summary>
	Private Sub sbrViewSupplierBill()

		' Skips the unbind and rebind when the filter text is unchanged and this view is still
		' bound, so setting a View property to its current value does no extra work.
		If dvSupplierBill.RowFilter = vsFilterBillInstID & vsFilterReceiveInstID & vsFilterPurchaseInstID & vsFilterMaterialID & vsFilterPaymentPeriod AndAlso Me.DataSource Is dvSupplierBill Then Exit Sub
		' Unbinding before changing RowFilter and rebinding afterwards makes the grid reload its
		' rows from the filtered view.
		Me.DataSource = Nothing
		dvSupplierBill.RowFilter = vsFilterBillInstID & vsFilterReceiveInstID & vsFilterPurchaseInstID &
		vsFilterMaterialID & vsFilterPaymentPeriod
		Me.DataSource = dvSupplierBill

	End Sub

#End Region

#Region " To Find Supplier Bill "
	''' <summary>
	''' Find fragments hold SQL text for the WHERE clause. fsFindBillID opens the clause with no
	''' AND, and every other fragment starts with AND or is empty.
	''' </summary>
	Private fsFindBillID As String
	Private fsFindBillInstID As String
	Private fsFindReceiveID As String
	Private fsFindFieldID As String
	Private fsFindSupplierID As String
	Private fsFindMaterialID As String
	Private fsFindORGANIZATION_ID As String
	Private fsFindBillNo As String
	Private fsFindReceiveNo As String
	Private fsFindBillPaymentDone As String
	Private fsFindBill As String

	''' <summary>
	''' Shared by FindByBillDate, FindFromBillDate and FindTillBillDate; whichever of them was set
	''' last decides the clause.
	''' </summary>
	Private fsFindBillPeriod As String
	''' <summary>
	''' Last values given to the bill date find setters. An unset Date equals Nothing, the minimum
	''' date, which the setters treat as no bound.
	''' </summary>
	Private _FindByBillDate, _FindFromBillDate, _FindTillBillDate As Date

	''' <summary>
	''' Shared by the three payment date find setters in the same way as the bill date period
	''' fragment.
	''' </summary>
	Private fsFindPaymentPeriod As String
	Private _FindByPaymentDate, _FindFromPaymentDate, _FindTillPaymentDate As Date
#End Region
#Region " To Filter Supplier Bill "
	''' <summary>
	''' View fragments are DataView RowFilter expressions, not SQL. vsFilterBillInstID opens the
	''' expression and must never be empty; the others start with AND or are empty.
	''' </summary>
	Private vsFilterBillInstID As String
	Private vsFilterReceiveInstID As String
	Private vsFilterPurchaseInstID As String
	Private vsFilterMaterialID As String
	Private vsFilterPaymentPeriod As String
	''' <summary>
	''' Last values given to the view payment date setters. Dates before the cutoff used in those
	''' setters count as unset.
	''' </summary>
	Private _ViewByPaymentDate, _ViewFromPaymentDate, _ViewTillPaymentDate As Date
#End Region
#Region " To Sort Quote Detail "
	' Sort By
	Private osSortSupplierBill As String
	''' <summary>
	''' _SortBy is the last value given to SortBy; osSortSupplierBill is the ORDER BY text used by
	''' the next load.
	''' </summary>
	Private _SortBy As eSortOrder
#End Region

#Region " Public Find Properties "

	''' <summary>
	''' Codes: 0 selects rows with a positive BillID, -2 selects only BillID 0, -3 selects any
	''' non-negative BillID, and any other value selects that exact ID. This fragment is never empty
	''' because it opens the WHERE clause. The change applies on the next LoadSupplierBill.
	''' </summary>
	Public WriteOnly Property FindByBillID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindBillID = " BillID > 0 "
				Case -2
					fsFindBillID = " BillID = 0 "
				Case -3
					fsFindBillID = " BillID >= 0 "
				Case Else
					fsFindBillID = " BillID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' The ID find setters from here through MaterialID share one code scheme: 0 adds no condition,
	''' -2 requires the column to be 0, -3 requires it to be above 0, and any other value requires
	''' that exact value, so 45 gives AND BillInstID = 45.
	''' </summary>
	Public WriteOnly Property FindByBillInstID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindBillInstID = ""
				Case -2
					fsFindBillInstID = " AND BillInstID =0 "
				Case -3
					fsFindBillInstID = " AND BillInstID >0 "
				Case Else
					fsFindBillInstID = " AND BillInstID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' Same codes as FindByBillInstID, applied to ReceiveID.
	''' </summary>
	Public WriteOnly Property FindByReceiveID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindReceiveID = ""
				Case -2
					fsFindReceiveID = " AND ReceiveID =0 "
				Case -3
					fsFindReceiveID = " AND ReceiveID >0 "
				Case Else
					fsFindReceiveID = " AND ReceiveID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' Same codes as FindByBillInstID, applied to FieldID.
	''' </summary>
	Public WriteOnly Property FindByFieldID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindFieldID = ""
				Case -2
					fsFindFieldID = " AND FieldID =0 "
				Case -3
					fsFindFieldID = " AND FieldID >0 "
				Case Else
					fsFindFieldID = " AND FieldID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' Same codes as FindByBillInstID, applied to SupplierID.
	''' </summary>
	Public WriteOnly Property FindBySupplierID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindSupplierID = ""
				Case -2
					fsFindSupplierID = " AND SupplierID =0 "
				Case -3
					fsFindSupplierID = " AND SupplierID >0 "
				Case Else
					fsFindSupplierID = " AND SupplierID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' Same codes as FindByBillInstID, applied to MaterialID.
	''' </summary>
	Public WriteOnly Property FindByMaterialID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindMaterialID = ""
				Case -2
					fsFindMaterialID = " AND MaterialID =0 "
				Case -3
					fsFindMaterialID = " AND MaterialID >0 "
				Case Else
					fsFindMaterialID = " AND MaterialID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' Unlike the other ID setters, 0 here filters for OrganizationID = 0 and -2 adds no condition.
	''' -3 requires a positive ID, and any other negative value is matched literally, so -1 gives
	''' AND OrganizationID = -1.
	''' </summary>
	Public WriteOnly Property FindByORGANIZATION_ID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case Is >= 0
					fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
				Case -2
					fsFindORGANIZATION_ID = ""
				Case -3
					fsFindORGANIZATION_ID = " AND OrganizationID >0 "
				Case Else
					fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
			End Select
		End Set
	End Property

	''' <summary>
	''' An empty value drops the condition. Otherwise single quotes are doubled so the text stays
	''' one SQL string literal, and the N prefix makes it Unicode; for example, A'1 becomes BillNo =
	''' N'A''1'.
	''' </summary>
	Public WriteOnly Property FindByBillNo() As String
		Set(ByVal Value As String)
			If Value <> "" Then
				fsFindBillNo = " AND BillNo = N'" & Value.Replace("'", "''") & "'"
			Else
				fsFindBillNo = ""
			End If
		End Set
	End Property

	''' <summary>
	''' Same quoting and empty-value rule as FindByBillNo, applied to ReceiveNo.
	''' </summary>
	Public WriteOnly Property FindByReceiveNo() As String
		Set(ByVal Value As String)
			If Value <> "" Then
				fsFindReceiveNo = " AND ReceiveNo = N'" & Value.Replace("'", "''") & "'"
			Else
				fsFindReceiveNo = ""
			End If
		End Set
	End Property

	''' <summary>
	''' No requires BillPaymentDone = 0, Yes requires 1, and None or any other value removes the
	''' condition.
	''' </summary>
	Public WriteOnly Property FindByBillPaymentDone() As eBoolean
		Set(ByVal Value As eBoolean)
			Select Case Value
				Case eBoolean.No
					fsFindBillPaymentDone = " AND BillPaymentDone = 0 "
				Case eBoolean.Yes
					fsFindBillPaymentDone = " AND BillPaymentDone = 1 "
				Case Else
					fsFindBillPaymentDone = ""
			End Select
		End Set
	End Property

	''' <summary>
	''' None removes the condition, Yes keeps rows with an empty DebitNo, and No keeps rows with a
	''' non-empty one. A value outside the three members leaves the previous fragment in place,
	''' since there is no Case Else.
	''' </summary>
	Public WriteOnly Property FindByBill() As eBoolean
		Set(ByVal Value As eBoolean)
			Select Case Value
				Case 0 'eBoolean.None
					fsFindBill = ""
				Case eBoolean.Yes 'eBoolean.Yes
					fsFindBill = " AND DebitNo ='' "
				Case eBoolean.No 'eBoolean.No
					fsFindBill = " AND DebitNo <>'' "
			End Select
		End Set
	End Property

	' Encoding Date from DataGrid
	Public WriteOnly Property FindByBillDate() As Date
		Set(ByVal Value As Date)
			' Unless the value is Nothing, matches that single BillDate, written with the
			' yyy-MM-dd pattern. Clearing the stored from and till values means a later
			' FindFromBillDate or FindTillBillDate starts from an open range.
			_FindByBillDate = Value
			If Value <> Nothing Then
				fsFindBillPeriod = " AND BillDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindBillPeriod = ""
			End If
			_FindFromBillDate = Nothing
			_FindTillBillDate = Nothing
		End Set
	End Property

	''' <summary>
	''' Sets the lower end of a BillDate range and rebuilds the BETWEEN clause from both stored
	''' ends. An unset upper end becomes a fixed far-future bound; an upper end before the new lower
	''' end is moved up to it. Example: with the upper end on the 5th, setting the lower end to the
	''' 10th makes both the 10th. Setting Nothing drops the whole period clause even when an upper
	''' end is stored.
	''' </summary>
	Public WriteOnly Property FindFromBillDate() As Date
		Set(ByVal Value As Date)
			_FindFromBillDate = Value
			If Value <> Nothing Then
				If _FindTillBillDate < _FindFromBillDate Then
					If _FindTillBillDate = Nothing Then
						_FindTillBillDate = #12/31/2078#
					Else
						_FindTillBillDate = _FindFromBillDate
					End If
				End If
				fsFindBillPeriod = " AND BillDate BETWEEN '" & _FindFromBillDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillBillDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindBillPeriod = ""
			End If
			_FindByBillDate = Nothing
		End Set
	End Property

	''' <summary>
	''' Mirror of FindFromBillDate for the upper end: an unset lower end becomes a fixed early
	''' bound, and a lower end after the new upper end is moved down to it. When the lower end is
	''' not after the upper end, either call order gives the intended range, because the second call
	''' replaces the temporary bound set by the first.
	''' </summary>
	Public WriteOnly Property FindTillBillDate() As Date
		Set(ByVal Value As Date)
			_FindTillBillDate = Value
			If Value <> Nothing Then
				If _FindFromBillDate = Nothing OrElse _FindFromBillDate > _FindTillBillDate Then
					If _FindFromBillDate = Nothing Then
						_FindFromBillDate = #1/1/1920#
					Else
						_FindFromBillDate = _FindTillBillDate
					End If
				End If
				fsFindBillPeriod = " AND BillDate BETWEEN '" & _FindFromBillDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillBillDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindBillPeriod = ""
			End If
			_FindByBillDate = Nothing
		End Set
	End Property


	' Encoding Date from DataGrid
	Public WriteOnly Property FindByPaymentDate() As Date
		Set(ByVal Value As Date)
			' Same rules as FindByBillDate, applied to PaymentDate and its range values.
			_FindByPaymentDate = Value
			If Value <> Nothing Then
				fsFindPaymentPeriod = " AND PaymentDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindPaymentPeriod = ""
			End If
			_FindFromPaymentDate = Nothing
			_FindTillPaymentDate = Nothing
		End Set
	End Property

	Public WriteOnly Property FindFromPaymentDate() As Date
		Set(ByVal Value As Date)
			' Same rules as FindFromBillDate, applied to the PaymentDate range.
			_FindFromPaymentDate = Value
			If Value <> Nothing Then
				If _FindTillPaymentDate < _FindFromPaymentDate Then
					If _FindTillPaymentDate = Nothing Then
						_FindTillPaymentDate = #12/31/2078#
					Else
						_FindTillPaymentDate = _FindFromPaymentDate
					End If
				End If
				fsFindPaymentPeriod = " AND PaymentDate BETWEEN '" & _FindFromPaymentDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillPaymentDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindPaymentPeriod = ""
			End If
			_FindByPaymentDate = Nothing
		End Set
	End Property

	Public WriteOnly Property FindTillPaymentDate() As Date
		Set(ByVal Value As Date)
			' Same rules as FindTillBillDate, applied to the PaymentDate range.
			_FindTillPaymentDate = Value
			If Value <> Nothing Then
				If _FindFromPaymentDate = Nothing OrElse _FindFromPaymentDate > _FindTillPaymentDate Then
					If _FindFromPaymentDate = Nothing Then
						_FindFromPaymentDate = #1/1/1920#
					Else
						_FindFromPaymentDate = _FindTillPaymentDate
					End If
				End If
				fsFindPaymentPeriod = " AND PaymentDate BETWEEN '" & _FindFromPaymentDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillPaymentDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				fsFindPaymentPeriod = ""
			End If
			_FindByPaymentDate = Nothing
		End Set
	End Property

#End Region
#Region " Public View Properties "

	' Public Properties
	Public WriteOnly Property ViewByBillInstID() As Integer
		Set(ByVal Value As Integer)
			' Zero or a negative value resets the filter to every row with a positive BillInstID,
			' because this fragment opens the filter expression and cannot be empty. The filter
			' takes effect at once through sbrViewSupplierBill.
			If Value > 0 Then
				vsFilterBillInstID = "BillInstID = " & Value.ToString()
			Else
				vsFilterBillInstID = "BillInstID >0 "
			End If

			sbrViewSupplierBill()
		End Set
	End Property

	Public WriteOnly Property ViewByReceiveInstID() As Integer
		Set(ByVal Value As Integer)
			' A positive value limits the loaded rows to that ReceiveInstID; zero or less removes
			' the condition. The filter applies at once.
			If Value > 0 Then
				vsFilterReceiveInstID = " AND ReceiveInstID = " & Value.ToString()
			Else
				vsFilterReceiveInstID = ""
			End If

			sbrViewSupplierBill()
		End Set
	End Property

	Public WriteOnly Property ViewByPurchaseInstID() As Integer
		Set(ByVal Value As Integer)
			' Same rule as ViewByReceiveInstID, applied to PurchaseInstID.
			If Value > 0 Then
				vsFilterPurchaseInstID = " AND PurchaseInstID = " & Value.ToString()
			Else
				vsFilterPurchaseInstID = ""
			End If

			sbrViewSupplierBill()
		End Set
	End Property

	Public WriteOnly Property ViewByMaterialID() As Integer
		Set(ByVal Value As Integer)
			' Same rule as ViewByReceiveInstID, applied to MaterialID.
			If Value > 0 Then
				vsFilterMaterialID = " AND MaterialID = " & Value.ToString()
			Else
				vsFilterMaterialID = ""
			End If

			sbrViewSupplierBill()
		End Set
	End Property

	' Encoding Date from DataGrid
	Public WriteOnly Property ViewByPaymentDate() As Date
		Set(ByVal Value As Date)
			' Dates before the fixed cutoff, including Nothing, remove the payment date condition;
			' later dates keep only rows on that day. Also clears the stored range ends.
			_ViewByPaymentDate = Value
			If Value >= #1/1/2000# Then
				vsFilterPaymentPeriod = " AND PaymentDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
			Else
				vsFilterPaymentPeriod = ""
			End If
			_ViewFromPaymentDate = Nothing
			_ViewTillPaymentDate = Nothing

			sbrViewSupplierBill()
		End Set
	End Property

	Public WriteOnly Property ViewFromPaymentDate() As Date
		Set(ByVal Value As Date)
			' Unlike the Find range, an upper end that is unset or earlier than the new lower end
			' is set equal to it, so setting only the lower end shows a single day. The range is
			' written with >= and <= in the RowFilter.
			_ViewFromPaymentDate = Value
			If Value >= #1/1/2000# Then
				If _ViewTillPaymentDate < #1/1/2000# Or _ViewTillPaymentDate < _ViewFromPaymentDate Then
					_ViewTillPaymentDate = _ViewFromPaymentDate
				End If
				vsFilterPaymentPeriod = " AND PaymentDate >= '" & _ViewFromPaymentDate.Date.ToString("yyy-MM-dd") & "' AND PaymentDate <= '" & _ViewTillPaymentDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				vsFilterPaymentPeriod = ""
			End If
			_ViewByPaymentDate = Nothing

			sbrViewSupplierBill()
		End Set
	End Property

	Public WriteOnly Property ViewTillPaymentDate() As Date
		Set(ByVal Value As Date)
			' Mirror of ViewFromPaymentDate: a lower end that is unset or later than the new upper
			' end is moved to equal it.
			_ViewTillPaymentDate = Value
			If Value >= #1/1/2000# Then
				If _ViewFromPaymentDate < #1/1/2000# Or _ViewTillPaymentDate < _ViewFromPaymentDate Then
					_ViewFromPaymentDate = _ViewTillPaymentDate
				End If
				vsFilterPaymentPeriod = " AND PaymentDate >= '" & _ViewFromPaymentDate.Date.ToString("yyy-MM-dd") & "' AND PaymentDate <= '" & _ViewTillPaymentDate.Date.ToString("yyy-MM-dd") & "'"
			Else
				vsFilterPaymentPeriod = ""
			End If
			_ViewByPaymentDate = Nothing

			sbrViewSupplierBill()
		End Set
	End Property

	Public Property SortBy() As eSortOrder
		Get
			Return _SortBy
		End Get
		Set(ByVal Value As eSortOrder)
			' Only stores the ORDER BY text; the new order takes effect on the next
			' LoadSupplierBill, not on rows already shown.
			_SortBy = Value
			Select Case Value
				Case eSortOrder.BillID
					osSortSupplierBill = " BillID "
				Case eSortOrder.BillID_Desc
					osSortSupplierBill = " BillID DESC "
				Case eSortOrder.ReceiveID
					osSortSupplierBill = " ReceiveID "
				Case eSortOrder.ReceiveID_Desc
					osSortSupplierBill = " ReceiveID DESC "
				Case eSortOrder.PurchaseID
					osSortSupplierBill = " PurchaseID "
				Case eSortOrder.PurchaseID_Desc
					osSortSupplierBill = " PurchaseID DESC "
			End Select
		End Set
	End Property
#End Region

#Region " Public ShowColumn Properties "
	Private GridStyle As String
	Private csColumn As String
	Private _ShowColumn As eGridStyle

	Public Property ShowColumn() As eGridStyle
		Get
			Return _ShowColumn
		End Get
		Set(ByVal Value As eGridStyle)
			' Rebuilds the grid's single table style. All 36 columns are created with width 0,
			' which hides them, and the chosen layout then widens a few. Proportional widths are
			' computed from the grid width at the moment of setting, so they are not recomputed on
			' resize unless ShowColumn is set again.
			_ShowColumn = Value
			Me.TableStyles.Clear()
			Dim GridTableStyle As New DataGridTableStyle

			' Declare DataGrid Column
			Dim tstbBillID, tstbBillInstID, tstbReceiveID, tstbReceiveInstID, tstbDiscrepancyInstID, tstbPurchaseID, tstbPurchaseInstID As DataGridTextBoxColumn
			Dim tstbReceiveNo, tstbEmployeeID, tstbSupplierID, tstbCompanyNameBranch, tstbReceiveBranch As DataGridTextBoxColumn
			Dim tstbBillNo, tstbPurchaseNo, tstbDiscrepancyNo, tstbDebitNo As DataGridTextBoxColumn
			Dim tstbBillDate, tstbReceiveDate, tstbPaymentDate As DataGridTextBoxColumn
			Dim tstbMaterialNameNo As DataGridTextBoxColumn
			Dim tstbReceiveQuantity, tstbUnitSign As DataGridTextBoxColumn
			Dim tstbBillExtended, tstbBillDiscountSum As DataGridTextBoxColumn
			Dim tstbPurchaseDiscount, tstbPurchaseCharge, tstbQuoteGST, tstbQuoteTax As DataGridTextBoxColumn
			Dim tstbPurchaseCost, tstbPurchaseFee, tstbPurchaseSurcharge As DataGridTextBoxColumn
			Dim tstbSymbol, tstbBillNote As DataGridTextBoxColumn

			Dim tsbXBillPaymentDone, tsbXBillAfterInstClear, tsbXDebitInstPrint, tsbXPurchaseInstClear As DataGridBoolColumn

			' MappingName must match the DataTable name used in sbrFillSupplierBillGrid for the
			' style to take effect.
			With GridTableStyle
				' Declare the mapping
				.MappingName = "dtSupplierBill_MaterialReceive"
				' Color Setting
				.AlternatingBackColor = Color.WhiteSmoke
			End With
			' Declare DataGrid Column Style
			tstbBillID = New DataGridTextBoxColumn
			With tstbBillID
				' Set Column Mapping
				.MappingName = "BillID"
				.HeaderText = "BilID"
				.Width = 0
			End With
			tstbBillInstID = New DataGridTextBoxColumn
			With tstbBillInstID
				' Set Column Mapping
				.MappingName = "BillInstID"
				.HeaderText = "BilIID"
				.Width = 0
			End With
			tstbReceiveID = New DataGridTextBoxColumn
			With tstbReceiveID
				' Set Column Mapping
				.MappingName = "ReceiveID"
				.HeaderText = "RecID"
				.Width = 0
			End With
			tstbReceiveInstID = New DataGridTextBoxColumn
			With tstbReceiveInstID
				' Set Column Mapping
				.MappingName = "ReceiveInstID"
				.HeaderText = "RecIID"
				.Width = 0
			End With
			tstbDiscrepancyInstID = New DataGridTextBoxColumn
			With tstbDiscrepancyInstID
				' Set Column Mapping
				.MappingName = "DiscrepancyInstID"
				.HeaderText = "DisIID"
				.Width = 0
			End With
			tstbPurchaseID = New DataGridTextBoxColumn
			With tstbPurchaseID
				' Set Column Mapping
				.MappingName = "PurchaseID"
				.HeaderText = "PurID"
				.Width = 0
			End With
			tstbPurchaseInstID = New DataGridTextBoxColumn
			With tstbPurchaseInstID
				' Set Column Mapping
				.MappingName = "PurchaseInstID"
				.HeaderText = "PurIID"
				.Width = 0
			End With
			tstbSupplierID = New DataGridTextBoxColumn
			With tstbSupplierID
				' Set Column Mapping
				.MappingName = "SupplierID"
				.HeaderText = "SupID"
				.Width = 0
			End With
			tstbEmployeeID = New DataGridTextBoxColumn
			With tstbEmployeeID
				' Set Column Mapping
				.MappingName = "EmployeeID"
				.HeaderText = "EmpID"
				.Width = 0
			End With
			' This column is mapped to OrganizationID, and its position, 9, is where
			' TransferToVariable reads piOrganizationID.
			tstbReceiveBranch = New DataGridTextBoxColumn
			With tstbReceiveBranch
				' Set Column Mapping
				.MappingName = "OrganizationID"
				.HeaderText = "OrgID"
				.Width = 0
			End With
			tstbPurchaseNo = New DataGridTextBoxColumn
			With tstbPurchaseNo
				' Set Column Mapping
				.MappingName = "PurchaseNo"
				.HeaderText = "PO No"
				.Width = 0
			End With
			tstbBillNo = New DataGridTextBoxColumn
			With tstbBillNo
				' Set Column Mapping
				.MappingName = "BillNo"
				.HeaderText = "Bill No"
				.Width = 0
			End With
			tstbDebitNo = New DataGridTextBoxColumn
			With tstbDebitNo
				' Set Column Mapping
				.MappingName = "DebitNo"
				.HeaderText = "DB No"
				.Width = 0
			End With
			tstbDiscrepancyNo = New DataGridTextBoxColumn
			With tstbDiscrepancyNo
				' Set Column Mapping
				.MappingName = "DiscrepancyNo"
				.HeaderText = "Discrep. No"
				.Width = 0
			End With
			tstbBillDate = New DataGridTextBoxColumn
			With tstbBillDate
				' Set Column Mapping
				.MappingName = "BillDate"
				.HeaderText = "Bill Date"
				.Format = mdiBusinessSuite2.FORMAT_DATE
				.Width = 0
			End With
			tstbReceiveNo = New DataGridTextBoxColumn
			With tstbReceiveNo
				' Set Column Mapping
				.MappingName = "ReceiveNo"
				.HeaderText = "Sup DO No"
				.Width = 0
			End With
			tstbReceiveDate = New DataGridTextBoxColumn
			With tstbReceiveDate
				' Set Column Mapping
				.MappingName = "ReceiveDate"
				.HeaderText = "Rec Date"
				.Format = mdiBusinessSuite2.FORMAT_DATE
				.Width = 0
			End With
			tstbSymbol = New DataGridTextBoxColumn
			With tstbSymbol
				' Set Column Mapping
				.MappingName = "Symbol"
				.HeaderText = "Sym"
				.Width = 0
			End With
			tstbPurchaseCost = New DataGridTextBoxColumn
			With tstbPurchaseCost
				' Set Column Mapping
				.MappingName = "PurchaseCost"
				.HeaderText = "Cost"
				.Format = mdiBusinessSuite2.FORMAT_UNIT_COST
				.Width = 0
			End With
			tstbPurchaseFee = New DataGridTextBoxColumn
			With tstbPurchaseFee
				' Set Column Mapping
				.MappingName = "PurchaseFee"
				.HeaderText = "Fee"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With
			tstbPurchaseCharge = New DataGridTextBoxColumn
			With tstbPurchaseCharge
				' Set Column Mapping
				.MappingName = "PurchaseCharge"
				.HeaderText = "Chrg"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With
			tstbPurchaseSurcharge = New DataGridTextBoxColumn
			With tstbPurchaseSurcharge
				' Set Column Mapping
				.MappingName = "PurchaseSurcharge"
				.HeaderText = "Surcharge"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With
			tstbPurchaseDiscount = New DataGridTextBoxColumn
			With tstbPurchaseDiscount
				' Set Column Mapping
				.MappingName = "PurchaseDiscount"
				.HeaderText = "Discount"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With
			tstbQuoteTax = New DataGridTextBoxColumn
			With tstbQuoteTax
				' Set Column Mapping
				.MappingName = "QuoteTax"
				.HeaderText = "Duty"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With
			tstbQuoteGST = New DataGridTextBoxColumn
			With tstbQuoteGST
				' Set Column Mapping
				.MappingName = "QuoteGST"
				.HeaderText = "VAT"
				.Format = mdiBusinessSuite2.FORMAT_PERCENT
				.Width = 0
			End With

			tstbCompanyNameBranch = New DataGridTextBoxColumn
			With tstbCompanyNameBranch
				' Set Column Mapping
				.MappingName = "CompanyNameBranch"
				.HeaderText = "Company"
				.Width = 0
			End With
			tstbMaterialNameNo = New DataGridTextBoxColumn
			With tstbMaterialNameNo
				' Set Column Mapping
				.MappingName = "MaterialNameNo"
				.HeaderText = "Material"
				.Width = 0
			End With
			tstbReceiveQuantity = New DataGridTextBoxColumn
			With tstbReceiveQuantity
				' Set Column Mapping
				.MappingName = "ReceiveQuantity"
				.HeaderText = "Rec Qty"
				.Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
				.Width = 0
			End With
			tstbUnitSign = New DataGridTextBoxColumn
			With tstbUnitSign
				' Set Column Mapping
				.MappingName = "UnitSign"
				.HeaderText = "Unit"
				.Width = 0
				.ReadOnly = True
			End With

			tstbBillExtended = New DataGridTextBoxColumn
			With tstbBillExtended
				' Set Column Mapping
				.MappingName = "BillExtended"
				.HeaderText = "Extended"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With
			tstbBillDiscountSum = New DataGridTextBoxColumn
			With tstbBillDiscountSum
				' Set Column Mapping
				.MappingName = "BillDiscountSum"
				.HeaderText = "Gross"
				.Format = mdiBusinessSuite2.FORMAT_CURRENCY
				.Width = 0
			End With

			tstbBillNote = New DataGridTextBoxColumn
			With tstbBillNote
				' Set Column Mapping
				.MappingName = "BillNote"
				.HeaderText = "Note"
				.Width = 0
			End With
			tstbPaymentDate = New DataGridTextBoxColumn
			With tstbPaymentDate
				' Set Column Mapping
				.MappingName = "PaymentDate"
				.HeaderText = "Pay. Date"
				.Format = mdiBusinessSuite2.FORMAT_DATE
				.Width = 0
			End With

			tsbXBillPaymentDone = New DataGridBoolColumn
			With tsbXBillPaymentDone
				.MappingName = "BillPaymentDone"
				.HeaderText = "Paid"
				.Width = 0
			End With
			tsbXBillAfterInstClear = New DataGridBoolColumn
			With tsbXBillAfterInstClear
				.MappingName = "BillAfterInstClear"
				.HeaderText = "BAPOC"
				.Width = 0
			End With
			tsbXPurchaseInstClear = New DataGridBoolColumn
			With tsbXPurchaseInstClear
				.MappingName = "PurchaseInstClear"
				.HeaderText = "PO Clr"
				.Width = 0
			End With
			tsbXDebitInstPrint = New DataGridBoolColumn
			With tsbXDebitInstPrint
				.MappingName = "DebitInstPrint"
				.HeaderText = "Printed"
				.Width = 0
			End With
			' Widths are set before the columns are added; any column not named in the chosen case
			' keeps width 0.
			With GridTableStyle.GridColumnStyles
				Select Case _ShowColumn
					Case eGridStyle.SupplierBill_Auto
						' SupplierBill_Auto splits what remains after the row header and 150
						' pixels among the material, quantity, unit and gross columns at 50, 20,
						' 10 and 20 percent. The 150 pixels go to the fixed-width payment date and
						' two check columns. Example: a width of 800 leaves 593, giving 296, 119,
						' 59 and 119, because CInt rounds halves to even.
						tstbMaterialNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.5)	 ' Resized
						With tstbReceiveQuantity
							.Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.2)
							.Alignment = HorizontalAlignment.Right
						End With
						tstbUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.1)
						With tstbBillDiscountSum
							.Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.2)
							.Alignment = HorizontalAlignment.Right
						End With
						tstbPaymentDate.Width = 70
						With tsbXBillPaymentDone
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
						With tsbXPurchaseInstClear
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
					Case eGridStyle.MaterialDebit_Auto
						' MaterialDebit_Auto reserves 70 pixels for the discrepancy number and
						' splits the rest at 40, 15, 10, 15 and 20 percent. Example: a width of
						' 800 leaves 673, giving 269, 101, 67, 101 and 135.
						tstbDiscrepancyNo.Width = 70
						tstbMaterialNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.4)
						With tstbReceiveQuantity
							.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.15)
							.Alignment = HorizontalAlignment.Right
						End With
						tstbUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.1)
						With tstbBillDiscountSum
							.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.15)
							.Alignment = HorizontalAlignment.Right
						End With
						tstbBillNote.Width = CInt((Me.Width - iRowHeaderWidth - 70) * 0.2)
					Case eGridStyle.SupplierBillQuery_Auto
						' SupplierBillQuery_Auto reserves 400 pixels, exactly the sum of the fixed
						' widths set here (70, 90, 90, 40, 70 and 40), and splits the rest at 45,
						' 15, 10, 15 and 15 percent. Example: a width of 800 leaves 343, giving
						' 154, 51, 34, 51 and 51.
						tstbMaterialNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 400) * 0.45)
						tstbBillDate.Width = 70
						tstbBillNo.Width = 90
						tstbReceiveNo.Width = 90
						With tstbReceiveQuantity
							.Width = CInt((Me.Width - iRowHeaderWidth - 400) * 0.15)
							.Alignment = HorizontalAlignment.Right
						End With
						tstbUnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 400) * 0.1)
						With tstbSymbol
							.Width = 40
							.Alignment = HorizontalAlignment.Right
						End With
						With tstbBillDiscountSum
							.Width = CInt((Me.Width - iRowHeaderWidth - 400) * 0.15)
							.Alignment = HorizontalAlignment.Right
						End With
						tstbPaymentDate.Width = 70
						tstbBillNote.Width = CInt((Me.Width - iRowHeaderWidth - 400) * 0.15)
						With tsbXBillPaymentDone
							.Width = 40
							.Alignment = HorizontalAlignment.Center
						End With
				End Select
				' The Add order fixes each column's index. TransferToVariable reads values by
				' these positions, from 0 for BillID through 35 for PurchaseInstClear, so
				' reordering, inserting or removing a column here shifts every later index there.
				.Add(tstbBillID)
				.Add(tstbBillInstID)
				.Add(tstbReceiveID)
				.Add(tstbReceiveInstID)
				.Add(tstbDiscrepancyInstID)
				.Add(tstbPurchaseID)
				.Add(tstbPurchaseInstID)
				.Add(tstbSupplierID)
				.Add(tstbEmployeeID)
				.Add(tstbReceiveBranch)
				.Add(tstbCompanyNameBranch)
				.Add(tstbPurchaseNo)
				.Add(tstbBillNo)
				.Add(tstbBillDate)
				.Add(tstbReceiveNo)
				.Add(tstbDiscrepancyNo)
				.Add(tstbDebitNo)
				.Add(tstbMaterialNameNo)
				.Add(tstbReceiveQuantity)
				.Add(tstbUnitSign)
				.Add(tstbSymbol)
				.Add(tstbBillExtended)
				.Add(tstbBillDiscountSum)
				.Add(tstbPurchaseCost)
				.Add(tstbPurchaseFee)
				.Add(tstbPurchaseCharge)
				.Add(tstbPurchaseSurcharge)
				.Add(tstbPurchaseDiscount)
				.Add(tstbQuoteTax)
				.Add(tstbQuoteGST)
				.Add(tstbBillNote)
				.Add(tstbPaymentDate)
				.Add(tsbXDebitInstPrint)
				.Add(tsbXBillPaymentDone)
				.Add(tsbXBillAfterInstClear)
				.Add(tsbXPurchaseInstClear)
			End With
			' Because TableStyles was cleared at the start, this leaves exactly one style for the
			' table.
			Me.TableStyles.Add(GridTableStyle)
		End Set
	End Property

#End Region
#Region " Public Variables "
	''' <summary>
	''' Values of the current row, written only by TransferToVariable; callers must call it before
	''' reading them.
	''' </summary>
	Public piBillID As Integer
	Public piBillInstID As Integer
	Public piReceiveID As Integer
	Public piReceiveInstID As Integer
	Public piDiscrepancyInstID As Integer
	Public piPurchaseID As Integer
	Public piPurchaseInstID As Integer
	Public piSupplierID As Integer
	Public piEmployeeID As Integer
	Public piOrganizationID As Integer

	Public psPurchaseNo As String
	Public psBillNo As String
	Public psDebitNo As String
	Public psReceiveNo As String
	Public psCompanyNameBranch As String
	Public psMaterialNameNo As String
	Public ptBillNote As String

	Public pyBillDate As Date
	Public pyPaymentDate As Date

	Public pdReceiveQuantity As Decimal
	Public pcPurchaseCharge As Decimal
	Public pcPurchaseDiscount As Decimal
	Public pcQuoteTax As Decimal
	Public pcQuoteGST As Decimal
	Public pmBillExtended As Decimal
	Public pmBillDiscountSum As Decimal
	Public pmPurchaseCost As Decimal
	Public pmPurchaseFee As Decimal
	Public pmPurchaseSurcharge As Decimal
	Public pbDebitInstPrint As Boolean
	Public pbBillPaymentDone As Boolean
	Public pbBillAfterInstClear As Boolean
	Public pbPurchaseInstClear As Boolean
#End Region
#Region " Enum "
	''' <summary>
	''' None = 0 is the value FindByBill matches with Case 0, and both FindByBill and
	''' FindByBillPaymentDone treat it as no condition.
	''' </summary>
	Public Enum eBoolean
		None = 0
		Yes = 1
		No = 2
	End Enum

	Public Enum eDesign
		No = 0
		Yes = 1
	End Enum
	''' <summary>
	''' Column layouts for ShowColumn; each widens a different subset of columns.
	''' </summary>
	Public Enum eGridStyle
		SupplierBill_Auto
		MaterialDebit_Auto
		SupplierBillQuery_Auto
	End Enum
	''' <summary>
	''' ORDER BY choices for SortBy, each a column in ascending order or with DESC.
	''' </summary>
	Public Enum eSortOrder
		BillID
		BillID_Desc
		ReceiveID
		ReceiveID_Desc
		PurchaseID
		PurchaseID_Desc
	End Enum

#End Region
End Class
