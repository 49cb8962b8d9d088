Imports System.Data.SqlClient
Imports RalleTro.ComboBoxExtension

''' <summary>
''' A read-only DataGrid of delivery orders. Find and SortBy settings build the SQL used by
''' LoadDeliveryOrder, ViewBy settings filter the loaded rows in memory, and ShowColumn must be set
''' before TransferToVariable so that cell indexes match the column order.
''' </summary>
Public Class DeliveryOrderGrid
    Inherits System.Windows.Forms.DataGrid

    Private components As System.ComponentModel.IContainer
    '---- User defined variables
    Private MDI As New mdiBusinessSuite2   'Multiple Document Interface

    ''' <summary>
    ''' This is set on each successful fill in sbrFillDeliveryOrderGrid and is not reduced by ViewBy
    ''' filters.
    ''' </summary>
    Private iRowCount As Integer                    'Total number of Rows within the Grid
    ''' <summary>
    ''' This is updated only when TransferToVariable runs, not when the user moves between rows.
    ''' </summary>
    Private iRowIndex As Integer                    'Row number of the Grid
    ''' <summary>
    ''' This is True except while LoadDeliveryOrder is filling the grid.
    ''' </summary>
    Private _NotLoadDataSet As Boolean = True

    Private bDesign As Boolean                      'Design purpose
    Private sEagleControlString As String           'Connecting database string

    Private dvDeliveryOrder As New DataView         'View for Delivery Order in Grid
    Private dsDeliveryOrder As New DataSet          'Load Delivery Order

    ''' <summary>
    ''' This is subtracted from Me.Width before ShowColumn splits the remaining width among the
    ''' columns.
    ''' </summary>
    Private iRowHeaderWidth As Integer = 57         'UserControl Row Header Width

    ''' <summary>
    ''' The public fields below are filled from the current row by TransferToVariable. They keep
    ''' their last values until it is called again.
    ''' </summary>
    Public piDeliveryID As Integer                  'Delivery Order ID (Primary Key)
    Public piDeliveryInstID As Integer              'Initialize Value from DeliveryInstID
    Public piOrderID As Integer                     'Initialize Value from OrderID
    Public piOrderInstID As Integer                 'Initialize Value from OrderInstID
    Public piInvoicePerID As Integer                'Initialize Value from InvoicePerID
    Public piOfferID As Integer                     'Initialize Value from OfferID
    Public piCustomerID As Integer                  'Initialize Value from CustomerID
    Public piProductID As Integer                   'Initialize Value from ProductID
    Public piEmployeeID As Integer                  'Initialize Value from EmployeeID
    Public piPaymentID As Integer                   'Initialize Value from PaymentID
    Public piOrganizationID As Integer              'Initialize Value from OrganizationID
    Public piPaymentTerm As Integer                 'Initialize Value from PaymentTerm

    Public psDeliveryNo As String                   'Initialize Value from DeliveryNo
    Public psOrderNo As String                      'Initialize Value from OrderNo
    Public psCompanyNameBranch As String            'Initialize Value from CompanyNameBranch
    Public psProductNameNo As String                'Initialize Value from ProductNameNo
    Public psUnitSign As String                     'Initialize Value from UnitSign
    Public psSymbol As String                       'Initialize Value from Symbol
    Public psPaymentMode As String                  'Initialize Value from PaymentMode
    Public psInvoiceAttention As String             'Initialize Value from InvoiceAttention
    Public psInvoiceTo As String                    'Initialize Value from InvoiceTo
    Public ptInvoiceAddress As String               'Initialize Value from InvoiceAddress
    Public ptDeliveryNote As String                 'Initialize Value from DeliveryNote

    Public pyDeliveryDate As Date                   'Initialize Value from DeliveryDate

    Public pdDeliveryQuantity As Decimal            'Initialize Value from DeliveryQuantity
    Public pdOrderQuantity As Decimal               'Initialize Value from OrderQuantity
    Public pdClearQuantity As Decimal               'Initialize Value from ClearQuantity
    Public pdOrderBalance As Decimal                'Initialize Value from OrderBalance
    Public pcProductTolerance As Decimal            'Initialize Value from ProductTolerance
    Public pmDeliveryExtended As Decimal            'Initialize Value from DeliveryExtended
    Public pmDeliveryDiscountSum As Decimal         'Initialize Value from DeliveryDiscountSum
    Public pcOfferTax As Decimal                    'Initialize Value from OfferTax
    Public pcOfferGST As Decimal                    'Initialize Value from OfferGST

    Public pbShipFromStock As Boolean               'Initialize Value from ShipFromStock
    Public pbDeliveryClear As Boolean               'Initialize Value from DeliveryClear
    Public pbOrderClear As Boolean                  'Initialize Value from OrderClear
    Public pbInvoiceDone As Boolean                 'Initialize Value from InvoiceDone
    Public pbInvoiceAfterInstClear As Boolean       'Initialize Value from InvoiceAfterInstClear
    Public pbOrderInstClear As Boolean              'Initialize Value from OrderInstClear
    Public pbIntangibleItem As Boolean              'Initialize Value from IntangibleItem

    '---------------------------------- Enumeration
    Public Enum eBoolean
        ''' <summary>
        ''' None is the default value and, in the FindBy setters, adds no criterion.
        ''' </summary>
        None
        Yes
        No
    End Enum

    Public Enum eDesign
        No
        Yes
    End Enum

    Public Enum eGridStyle
        ''' <summary>
        ''' Each value selects a column layout in ShowColumn. All layouts expose the same columns in
        ''' the same order.
        ''' </summary>
        DeliveryOrder_Auto
        DeliveryClearance_Auto
        CustomerInvoice_Auto
        DeliveryOrderQuery_Auto
        DeliveryRecord_Auto
    End Enum

    Enum eSortOrder
        ''' <summary>
        ''' Each value maps to an ORDER BY clause in SortBy. DeliveryID, the default, matches the
        ''' constructor's initial sort.
        ''' </summary>
        DeliveryID
        DeliveryID_Desc
        OrderID
        OrderID_Desc
        ItemNameNo
        ItemNameNo_Desc
    End Enum

    '---- User defined variables
    Private fsFindDeliveryID As String
    Private fsFindDeliveryInstID As String
    Private fsFindOrderID As String
    Private fsFindFieldID As String
    Private fsFindCustomerID As String
    Private fsFindProductID As String
    Private fsFindPaymentID As String
    Private fsFindInvoiceCusID As String
    Private fsFindORGANIZATION_ID As String
    Private fsFindDeliveryInstPrint As String
    Private fsFindOrderClear As String
    Private fsFindReadyToInvoice As String
    Private fsFindInvoiceDone As String

    'Search crierias
    Private _FindByDeliveryDate As Date
    Private _FindFromDeliveryDate As Date
    Private _FindTillDeliveryDate As Date
    Private fsFindDeliveryPeriod As String

    'Filter criterias
    Private vsFilterDeliveryInstID As String
    Private vsFilterOrderInstID As String
    Private vsFilterCategoryID As String
    Private vsFilterProductID As String
    Private vsFilterProductNameNo As String

    'Sort criterias
    Private osSortDeliveryOrder As String

    Private _SortBy As eSortOrder
    Private GridStyle As String
    Private csColumn As String

    Private _ShowColumn As eGridStyle

    ''' <summary>
    ''' Initializes the usercontrol
    ''' </summary>
    '''	<remarks>Default search order will be based on DeliveryID</remarks>
    Public Sub New()
        InitializeComponent()
        ' This default supplies the leading WHERE condition that the " AND ..." criteria attach
        ' to. FindByDeliveryID always replaces it with another non-empty condition.
        fsFindDeliveryID = " DeliveryID >= 0 "
        osSortDeliveryOrder = " DeliveryID "
        ' This is the leading RowFilter term that the other view filters append " AND ..." to. It
        ' is not applied until a ViewBy setter calls sbrViewDeliveryOrder.
        vsFilterDeliveryInstID = "DeliveryInstID >0 "
    End Sub

    ''' <summary>
    ''' Overrides Dispose method of the control
    ''' </summary>
    ''' <remarks>
    ''' Release unmanaged resources
    ''' When False, only release unmanaged resources when being called from Finalize
    ''' </remarks>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Design for UserControl only
    ''' </summary>
    ''' <remarks>Purpose to self-update in IDE UserControl Designer</remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()

        Me.CaptionText = "Delivery Order"
        Me.ReadOnly = True
        Me.Size = New System.Drawing.Size(496, 120)
        Me.TabStop = False
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    ''' <summary>
    ''' Load Delivery Order
    ''' </summary>
    Public Sub LoadDeliveryOrder()
        ' The flag is False only while the fill runs. Other controls can check NotLoadDataSet to
        ' ignore the grid while it is being reloaded. The fill catches its own exceptions, so the
        ' flag is always set back.
        _NotLoadDataSet = False
        Call sbrFillDeliveryOrderGrid()
        _NotLoadDataSet = True
    End Sub

    ''' <summary>
    ''' Transfer value from row selected to variable
    ''' </summary>
    Public Sub TransferToVariable()
        Call sbrTransferToVariable()
    End Sub

    ''' <summary>
    ''' Read the total row of the grid
    ''' </summary>
    ''' <remarks>Eventually will use as an internal counting</remarks>
    Public ReadOnly Property RowCount() As Integer
        Get
            Return iRowCount
        End Get
    End Property

    ''' <summary>
    ''' Read the row index of the grid
    ''' </summary>
    ''' <remarks>Eventually will use for the internal row move</remarks>
    Public ReadOnly Property RowIndex() As Integer
        Get
            Return iRowIndex
        End Get
    End Property

    ''' <summary>
    ''' Pass used dataset to other usercontrol
    ''' </summary>
    ''' <remarks>For LinkTo operation</remarks>
    Public ReadOnly Property DataSet() As DataSet
        Get
            Return dsDeliveryOrder
        End Get
    End Property

    ''' <summary>
    ''' Flag to know whether the process of query delivery is done
    ''' </summary>
    ''' <remarks>
    ''' Mainly implemeted for LinkTo Operation
    ''' Done in order to prevent double click upon UserControl
    ''' </remarks>
    Public ReadOnly Property NotLoadDataSet() As Boolean
        Get
            Return _NotLoadDataSet
        End Get
    End Property

    ''' <summary>
    ''' Design for UserControl only
    ''' </summary>
    ''' <remarks>Purpose to self-update in IDE UserControl Designer</remarks>
    Public WriteOnly Property Designing() As eDesign
        Set(ByVal Value As eDesign)
            If Value = eDesign.No Then
                bDesign = False
            Else
                bDesign = True
            End If
        End Set
    End Property

#Region "SQL Implementation"
    ''' <summary>
    ''' Query the delivery order view using the search criterias
    ''' </summary>
    ''' <remarks>
    ''' Fill the data into Delivery Order grid and view into datagrid 
    ''' dtDeliveryOrder_CustomerOrder      - All Delivery Orders' Records with Details
    ''' </remarks>
    Private Sub sbrFillDeliveryOrderGrid()
        Dim SQLcmd As SqlCommand
        Dim SQLconn As SqlConnection
        Dim SQLDr As SqlDataAdapter
        Dim sSQL As String
        ' This picks the login mode. An empty USER_ID uses Windows integrated security,
        ' LOCAL_ADMIN uses the sa login, and anything else uses the stored user and password.
        If mdiBusinessSuite2.USER_ID = "" Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & _
                                 mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
        ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & _
                        mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & _
                        mdiBusinessSuite2.SA_PASSWORD & "; "
        Else
            sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & _
                        mdiBusinessSuite2.DATABASE & "; User ID=" & _
                         mdiBusinessSuite2.USER_ID & "; Password=" & _
                          mdiBusinessSuite2.PASSWORD & "; "
        End If
        SQLconn = New SqlConnection(sEagleControlString)
        SQLcmd = New SqlCommand

        'Getting the crieria for search and sort
        sSQL = "SELECT * FROM vDeliveryOrder_CustomerOrder WHERE " & fsFindDeliveryID & fsFindDeliveryInstID & _
               fsFindOrderID & fsFindFieldID & fsFindCustomerID & fsFindProductID & _
               fsFindPaymentID & fsFindInvoiceCusID & fsFindORGANIZATION_ID & _
               fsFindDeliveryInstPrint & fsFindOrderClear & fsFindReadyToInvoice & _
               fsFindInvoiceDone & fsFindDeliveryPeriod & _
               " ORDER BY " & osSortDeliveryOrder
        ' The WHERE text depends on fsFindDeliveryID never being empty and carrying no leading
        ' AND, while every other fsFind piece is either empty or starts with " AND ". Unset pieces
        ' are Nothing, and & treats Nothing as an empty string, so they add nothing.
        SQLDr = New SqlDataAdapter(sSQL, SQLconn)
        ' Clearing keeps the table and its schema but removes old rows. Fill then appends into the
        ' same named table, so without this step rows would pile up across reloads.
        Me.DataSource = Nothing
        dsDeliveryOrder.Clear()

        Try
            'Fill Delivery Order dataset
            SQLDr.Fill(dsDeliveryOrder, "dtDeliveryOrder_CustomerOrder")
            ' This counts every row in the table, so ViewBy filters applied afterwards do not
            ' change RowCount.
            iRowCount = dsDeliveryOrder.Tables("dtDeliveryOrder_CustomerOrder").Rows.Count
            ' A fresh DataView is built on every load, so a RowFilter set earlier through the
            ' ViewBy properties is dropped. Set a ViewBy property again after loading to reapply
            ' the stored filters.
            dvDeliveryOrder = New DataView(dsDeliveryOrder.Tables("dtDeliveryOrder_CustomerOrder"))
            ' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
            dvDeliveryOrder.AllowNew = False
            Me.DataSource = dvDeliveryOrder
        Catch exc As Exception
            ' Errors are shown to the user, not raised, so callers of LoadDeliveryOrder cannot
            ' tell that a load failed. The rows were already cleared above.
            iRowCount = 0
            MsgBox(exc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Transfer the data from current row to variables
    ''' </summary>
    ''' <remarks>
    ''' <para>Primary Key - DeliveryID, DeliveryInstID</para>
    ''' <para>Reference Key - All others</para>
    ''' <para>Repsective variables from grid is instantiated into the program from datagrid</para>
    ''' <para>Those related public variables are able to extract out from the controls, able to transfer to the correspsonding textboxes</para>
    ''' </remarks>
    Private Sub sbrTransferToVariable()
        ' CurrentRowIndex is -1 when the grid has no current row, for example before the first
        ' load or after an empty result. That case falls to the defaults below.
        iRowIndex = Me.CurrentRowIndex                    'CurrentRowIndex - default by windows
        If iRowIndex >= 0 Then
            ' Only column 0 is checked for DBNull. A DBNull in any other column makes CInt, CStr,
            ' CDec, CDate or CBool throw, so the view must return values for all 39 mapped
            ' columns.
            If Not IsDBNull(Me.Item(iRowIndex, 0)) Then   'Variables no null then able to transfer from grid
                Select Case _ShowColumn
                    ' A lone Case Else gives every layout the same index mapping. This works
                    ' because ShowColumn adds the same columns in the same order for every style
                    ' and only changes widths.
                    Case Else
                        ' The column indexes below only hold after ShowColumn has applied its
                        ' table style. Without it the grid shows the view's own columns in table
                        ' order, and these positions no longer match.
                        piDeliveryID = CInt(Me.Item(iRowIndex, 0))
                        piDeliveryInstID = CInt(Me.Item(iRowIndex, 1))
                        piOrderID = CInt(Me.Item(iRowIndex, 2))
                        piOrderInstID = CInt(Me.Item(iRowIndex, 3))
                        piCustomerID = CInt(Me.Item(iRowIndex, 4))
                        piProductID = CInt(Me.Item(iRowIndex, 5))
                        piOfferID = CInt(Me.Item(iRowIndex, 6))
                        piPaymentID = CInt(Me.Item(iRowIndex, 7))
                        piEmployeeID = CInt(Me.Item(iRowIndex, 8))
                        piOrganizationID = CInt(Me.Item(iRowIndex, 9))

                        psCompanyNameBranch = CStr(Me.Item(iRowIndex, 10))
                        psOrderNo = CStr(Me.Item(iRowIndex, 11))
                        psDeliveryNo = CStr(Me.Item(iRowIndex, 12))
                        pyDeliveryDate = CDate(Me.Item(iRowIndex, 13))
                        psProductNameNo = CStr(Me.Item(iRowIndex, 14))

                        pdOrderQuantity = CDec(Me.Item(iRowIndex, 15))
                        pdDeliveryQuantity = CDec(Me.Item(iRowIndex, 16))
                        pdOrderBalance = CDec(Me.Item(iRowIndex, 17))
                        pdClearQuantity = CDec(Me.Item(iRowIndex, 18))
                        pcProductTolerance = CDec(Me.Item(iRowIndex, 19))

                        psUnitSign = CStr(Me.Item(iRowIndex, 20))
                        psSymbol = CStr(Me.Item(iRowIndex, 21))

                        pmDeliveryExtended = CDec(Me.Item(iRowIndex, 22))
                        pmDeliveryDiscountSum = CDec(Me.Item(iRowIndex, 23))

                        pcOfferTax = CDec(Me.Item(iRowIndex, 24))
                        pcOfferGST = CDec(Me.Item(iRowIndex, 25))
                        ptDeliveryNote = CStr(Me.Item(iRowIndex, 26))

                        psPaymentMode = CStr(Me.Item(iRowIndex, 27))
                        piPaymentTerm = CInt(Me.Item(iRowIndex, 28))

                        piInvoicePerID = CInt(Me.Item(iRowIndex, 29))
                        psInvoiceAttention = CStr(Me.Item(iRowIndex, 30))
                        psInvoiceTo = CStr(Me.Item(iRowIndex, 31))
                        ptInvoiceAddress = CStr(Me.Item(iRowIndex, 32))

                        pbShipFromStock = CBool(Me.Item(iRowIndex, 33))
                        pbOrderClear = CBool(Me.Item(iRowIndex, 34))
                        pbInvoiceDone = CBool(Me.Item(iRowIndex, 35))
                        pbInvoiceAfterInstClear = CBool(Me.Item(iRowIndex, 36))
                        pbOrderInstClear = CBool(Me.Item(iRowIndex, 37))
                        pbIntangibleItem = CBool(Me.Item(iRowIndex, 38))

                End Select
            Else
                ' The no-data defaults here repeat the block used when there is no current row.
                ' Change both together so callers see the same values either way.
                piDeliveryID = 0
                piDeliveryInstID = 0
                piOrderID = 0
                piOrderInstID = 0
                piCustomerID = 0
                piProductID = 0
                piOfferID = 0
                ' PaymentID and OrganizationID reset to -1, while the other IDs reset to 0.
                piPaymentID = -1
                piEmployeeID = 0
                piOrganizationID = -1

                psCompanyNameBranch = ""
                psOrderNo = ""
                psDeliveryNo = ""
                pyDeliveryDate = Today
                psProductNameNo = ""

                pdOrderQuantity = CDec(0)
                ' DeliveryQuantity resets to 1 rather than 0, and DeliveryDate resets to today.
                pdDeliveryQuantity = CDec(1)
                pdOrderBalance = CDec(0)
                pdClearQuantity = CDec(0)
                pcProductTolerance = CDec(0)

                psUnitSign = ""
                psSymbol = ""

                pmDeliveryExtended = CDec(0)
                pmDeliveryDiscountSum = CDec(0)

                pcOfferTax = CDec(0)
                pcOfferGST = CDec(0)
                ptDeliveryNote = ""

                psPaymentMode = ""
                piPaymentTerm = 0

                piInvoicePerID = 0
                psInvoiceAttention = ""
                psInvoiceTo = ""
                ptInvoiceAddress = ""

                pbShipFromStock = False
                pbOrderClear = False
                pbInvoiceDone = False
                pbInvoiceAfterInstClear = False
                pbOrderInstClear = False
                pbIntangibleItem = False
            End If
        Else
            ' Same defaults as the DBNull branch above. Keep the two blocks in step.
            piDeliveryID = 0
            piDeliveryInstID = 0
            piOrderID = 0
            piOrderInstID = 0
            piCustomerID = 0
            piProductID = 0
            piOfferID = 0
            piPaymentID = -1
            piEmployeeID = 0
            piOrganizationID = -1

            psCompanyNameBranch = ""
            psOrderNo = ""
            psDeliveryNo = ""
            pyDeliveryDate = Today
            psProductNameNo = ""

            pdOrderQuantity = CDec(0)
            pdDeliveryQuantity = CDec(1)
            pdOrderBalance = CDec(0)
            pdClearQuantity = CDec(0)
            pcProductTolerance = CDec(0)

            psUnitSign = ""
            psSymbol = ""

            pmDeliveryExtended = CDec(0)
            pmDeliveryDiscountSum = CDec(0)

            pcOfferTax = CDec(0)
            pcOfferGST = CDec(0)
            ptDeliveryNote = ""

            psPaymentMode = ""
            piPaymentTerm = 0

            piInvoicePerID = 0
            psInvoiceAttention = ""
            psInvoiceTo = ""
            ptInvoiceAddress = ""

            pbShipFromStock = False
            pbOrderClear = False
            pbInvoiceDone = False
            pbInvoiceAfterInstClear = False
            pbOrderInstClear = False
            pbIntangibleItem = False
        End If
    End Sub
#End Region

#Region "Filter"
    ''' <summary>
    ''' Filter to certain view according to what is passed in
    ''' </summary>
    ''' <remarks>Consist of 5 filter</remarks>
    Private Sub sbrViewDeliveryOrder()
        ' Example: DeliveryInstID left at its default and ProductID 12 give "DeliveryInstID >0
        ' AND ProductID = 12". Unlike the Find criteria, this filters rows already loaded and
        ' takes effect at once, without a query.
        If dvDeliveryOrder.RowFilter = vsFilterDeliveryInstID & vsFilterOrderInstID & vsFilterCategoryID & vsFilterProductID & vsFilterProductNameNo AndAlso Me.DataSource Is dvDeliveryOrder Then Exit Sub
        Me.DataSource = Nothing
        dvDeliveryOrder.RowFilter = vsFilterDeliveryInstID & _
                                    vsFilterOrderInstID & _
                                    vsFilterCategoryID & _
                                    vsFilterProductID & _
                                    vsFilterProductNameNo
        ' Binding again makes the grid pick up the view, including the case where
        ' sbrFillDeliveryOrderGrid has replaced dvDeliveryOrder.
        Me.DataSource = dvDeliveryOrder
    End Sub
#End Region

#Region "Find by Property"
    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByDeliveryID() As Integer
        Set(ByVal Value As Integer)
            ' The sentinels here differ from the other ID finders. 0 excludes DeliveryID 0, -2
            ' matches only 0, and -3 matches all rows. Any other value, positive or negative,
            ' becomes an equality match.
            Select Case Value
                Case 0
                    fsFindDeliveryID = " DeliveryID > 0 "                             'Prevent 0
                Case -2
                    fsFindDeliveryID = " DeliveryID = 0 "
                Case -3
                    fsFindDeliveryID = " DeliveryID >= 0 "                            'Ignore this
                Case Else
                    fsFindDeliveryID = " DeliveryID = " & CStr(Value)                 'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryInstID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByDeliveryInstID() As Integer
        Set(ByVal Value As Integer)
            ' 0 drops this criterion, -2 keeps only rows where the ID is 0, and -3 keeps only
            ' positive IDs. Any other value is matched exactly. FindByOrderID, FindByFieldID,
            ' FindByCustomerID, FindByProductID and FindByInvoiceCusID follow the same scheme.
            Select Case Value
                Case 0
                    fsFindDeliveryInstID = ""                                       'Ignore this
                Case -2
                    fsFindDeliveryInstID = " AND DeliveryInstID = 0 "
                Case -3
                    fsFindDeliveryInstID = " AND DeliveryInstID > 0 "               'Prevent 0
                Case Else
                    fsFindDeliveryInstID = " AND DeliveryInstID = " & CStr(Value)   'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' OrderID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByOrderID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindOrderID = ""                                              'Ignore this
                Case -2
                    fsFindOrderID = " AND OrderID =0 "
                Case -3
                    fsFindOrderID = " AND OrderID >0 "                              'Prevent 0
                Case Else
                    fsFindOrderID = " AND OrderID = " & CStr(Value)                 'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' FieldID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByFieldID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindFieldID = ""                                              'Ignore this
                Case -2
                    fsFindFieldID = " AND FieldID =0 "
                Case -3
                    fsFindFieldID = " AND FieldID >0 "                              'Prevent 0
                Case Else
                    fsFindFieldID = " AND FieldID = " & CStr(Value)                 'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' CustomerID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByCustomerID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindCustomerID = ""                                           'Ignore this
                Case -2
                    fsFindCustomerID = " AND CustomerID =0 "
                Case -3
                    fsFindCustomerID = " AND CustomerID >0 "                        'Prevent 0
                Case Else
                    fsFindCustomerID = " AND CustomerID = " & CStr(Value)           'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' ProductID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByProductID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindProductID = ""                                            'Ignore this
                Case -2
                    fsFindProductID = " AND ProductID =0 "
                Case -3
                    fsFindProductID = " AND ProductID >0 "                          'Prevent 0
                Case Else
                    fsFindProductID = " AND ProductID = " & CStr(Value)             'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' PaymentID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByPaymentID() As Integer
        Set(ByVal Value As Integer)
            ' Case Is >= 0 is tested first, so 0 matches PaymentID = 0 instead of being ignored.
            ' Here -2 drops the criterion, and -1 or any value below -3 falls to Case Else as an
            ' exact match.
            Select Case Value
                Case Is >= 0
                    fsFindPaymentID = " AND PaymentID = " & CStr(Value)
                Case -2
                    fsFindPaymentID = ""
                Case -3
                    fsFindPaymentID = " AND PaymentID >0 "
                Case Else
                    fsFindPaymentID = " AND PaymentID = " & CStr(Value)          'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' InvoiceCusID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByInvoiceCusID() As Integer
        Set(ByVal Value As Integer)
            Select Case Value
                Case 0
                    fsFindInvoiceCusID = ""                                         'Ignore this
                Case -2
                    fsFindInvoiceCusID = " AND InvoiceCusID =0 "
                Case -3
                    fsFindInvoiceCusID = " AND InvoiceCusID >0 "                    'Prevent 0
                Case Else
                    fsFindInvoiceCusID = " AND InvoiceCusID = " & CStr(Value)       'Passed in value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' OrganizationID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByORGANIZATION_ID() As Integer
        Set(ByVal Value As Integer)
            ' Same scheme as FindByPaymentID. 0 and positives match exactly, -2 drops the
            ' criterion, -3 keeps only positive IDs, and other negatives match exactly.
            Select Case Value
                Case Is >= 0
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
                Case -2
                    fsFindORGANIZATION_ID = ""                                    'Ignore this
                Case -3
                    fsFindORGANIZATION_ID = " AND OrganizationID >0 "             'Prevent 0
                Case Else
                    fsFindORGANIZATION_ID = " AND OrganizationID = " & CStr(Value)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryInstPrint - eBoolean
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByDeliveryInstPrint() As eBoolean
        Set(ByVal Value As eBoolean)
            ' eBoolean.None and any other value fall to Case Else and add no criterion. The same
            ' holds for FindByOrderClear, FindByReadyToInvoice and FindByInvoiceDone.
            Select Case Value
                Case eBoolean.No
                    fsFindDeliveryInstPrint = " AND DeliveryInstPrint = 0 "
                Case eBoolean.Yes
                    fsFindDeliveryInstPrint = " AND DeliveryInstPrint = 1 "
                Case Else
                    fsFindDeliveryInstPrint = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>OrderClear - eBoolean</value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByOrderClear() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindOrderClear = " AND OrderClear = 0 "
                Case eBoolean.Yes
                    fsFindOrderClear = " AND OrderClear = 1 "
                Case Else
                    fsFindOrderClear = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>ReadyToInvoice - eBoolean</value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByReadyToInvoice() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    ' No selects rows that invoice after the order instance clears but whose order
                    ' instance has not cleared yet. Yes selects the rest of the 0/1 combinations:
                    ' both flags set, or InvoiceAfterInstClear = 0. None drops the criterion.
                    fsFindReadyToInvoice = " AND (InvoiceAfterInstClear = 1 AND OrderInstClear = 0) "
                Case eBoolean.Yes
                    fsFindReadyToInvoice = " AND ((InvoiceAfterInstClear = 1 AND OrderInstClear = 1) OR (InvoiceAfterInstClear = 0)) "
                Case Else
                    fsFindReadyToInvoice = ""
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>InvoiceDone - eBoolean</value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByInvoiceDone() As eBoolean
        Set(ByVal Value As eBoolean)
            Select Case Value
                Case eBoolean.No
                    fsFindInvoiceDone = " AND InvoiceDone = 0 "
                Case eBoolean.Yes
                    fsFindInvoiceDone = " AND InvoiceDone = 1 "
                Case Else
                    fsFindInvoiceDone = ""
            End Select
        End Set
    End Property

#End Region

#Region "Find by Date"
    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryDate - Date
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindByDeliveryDate() As Date
        Set(ByVal Value As Date)
            _FindByDeliveryDate = Value
            ' A Date set to Nothing equals Date.MinValue, so assigning Nothing clears the period
            ' criterion.
            If Value <> Nothing Then
                fsFindDeliveryPeriod = " AND DeliveryDate = '" & Value.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindDeliveryPeriod = ""
            End If
            ' The single-date and range setters share fsFindDeliveryPeriod, and the last setter
            ' wins. Clearing the range bounds stops a later From or Till from pairing with a stale
            ' bound.
            _FindFromDeliveryDate = Nothing
            _FindTillDeliveryDate = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryDate - Date
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindFromDeliveryDate() As Date
        Set(ByVal Value As Date)
            _FindFromDeliveryDate = Value
            If Value <> Nothing Then
                ' An unset Till is Date.MinValue and is always earlier than a real From, so
                ' setting only From gives a range from that date to the fixed upper date below.
                If _FindTillDeliveryDate < _FindFromDeliveryDate Then
                    If _FindTillDeliveryDate = Nothing Then
                        _FindTillDeliveryDate = #12/31/2078#
                    Else
                        ' A Till earlier than the new From is pulled up to it. For example, From 5
                        ' March with Till 1 March gives a one-day range, 5 March to 5 March.
                        _FindTillDeliveryDate = _FindFromDeliveryDate
                    End If
                End If
                ' BETWEEN includes both ends, and only the date part is used, so rows on the From
                ' and Till days are both returned.
                fsFindDeliveryPeriod = " AND DeliveryDate BETWEEN '" & _FindFromDeliveryDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDeliveryDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindDeliveryPeriod = ""
            End If
            _FindByDeliveryDate = Nothing
        End Set
    End Property


    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryDate - Date
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to query the delivery order view
    ''' </remarks>
    Public WriteOnly Property FindTillDeliveryDate() As Date
        Set(ByVal Value As Date)
            _FindTillDeliveryDate = Value
            If Value <> Nothing Then
                If _FindFromDeliveryDate > _FindTillDeliveryDate Or _FindFromDeliveryDate = Nothing Then
                    If _FindFromDeliveryDate = Nothing Then
                        _FindFromDeliveryDate = #1/1/1920#
                    Else
                        ' A From later than the new Till is pulled down to it, giving a one-day
                        ' range on the Till date.
                        _FindFromDeliveryDate = _FindTillDeliveryDate
                    End If
                End If
                fsFindDeliveryPeriod = " AND DeliveryDate BETWEEN '" & _FindFromDeliveryDate.Date.ToString("yyy-MM-dd") & "' AND '" & _FindTillDeliveryDate.Date.ToString("yyy-MM-dd") & "'"
            Else
                fsFindDeliveryPeriod = ""
            End If
            _FindByDeliveryDate = Nothing
        End Set
    End Property
#End Region

#Region "View by Property"
    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' DeliveryInstID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to filter the loaded delivery orders
    ''' </remarks>
    Public WriteOnly Property ViewByDeliveryInstID() As Integer
        Set(ByVal Value As Integer)
            ' A value of 0 or less restores the default instead of clearing the term. The first
            ' RowFilter term must stay non-empty because the other view filters begin with " AND
            ' ".
            If Value > 0 Then
                vsFilterDeliveryInstID = "DeliveryInstID = " & Value.ToString
            Else
                vsFilterDeliveryInstID = "DeliveryInstID >0 "                       'Prevent 0 - Always filtered to delivery inst part
            End If
            sbrViewDeliveryOrder()
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' OrderInstID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to filter the loaded delivery orders
    ''' </remarks>
    Public WriteOnly Property ViewByOrderInstID() As Integer
        Set(ByVal Value As Integer)
            ' A value of 0 or less removes this filter. The view is refiltered immediately, as
            ' with the other ViewBy setters.
            If Value > 0 Then
                vsFilterOrderInstID = " AND OrderInstID = " & Value.ToString
            Else
                vsFilterOrderInstID = ""
            End If
            sbrViewDeliveryOrder()
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' CategoryID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to filter the loaded delivery orders
    ''' </remarks>
    Public WriteOnly Property ViewByCategoryID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterCategoryID = " AND CategoryID = " & Value.ToString
            Else
                vsFilterCategoryID = ""
            End If
            sbrViewDeliveryOrder()
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' ProductID - Integer
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to filter the loaded delivery orders
    ''' </remarks>
    Public WriteOnly Property ViewByProductID() As Integer
        Set(ByVal Value As Integer)
            If Value > 0 Then
                vsFilterProductID = " AND ProductID = " & Value.ToString
            Else
                vsFilterProductID = ""
            End If
            sbrViewDeliveryOrder()
        End Set
    End Property

    ''' <summary>
    ''' Converted the value into variables
    ''' </summary>
    ''' <value>
    ''' ProductNameNo - String
    ''' </value>
    ''' <remarks>
    ''' Use to create a criteria to filter the loaded delivery orders
    ''' </remarks>
    Public WriteOnly Property ViewByProductNameNo() As String
        Set(ByVal Value As String)
            If Value <> "" Then
                ' Single quotes are doubled so a name such as O'Ring stays inside the RowFilter
                ' literal, giving LIKE '%O''Ring%'. The % on both sides matches the text anywhere
                ' in ProductNameNo.
                vsFilterProductNameNo = " AND ProductNameNo LIKE '%" & System.Text.RegularExpressions.Regex.Replace(Value.Replace("'", "''"), "[\[\]*%]", "[$0]") & "%' "
            Else
                vsFilterProductNameNo = ""
            End If
            sbrViewDeliveryOrder()
        End Set
    End Property
#End Region

#Region "Sort by Property"
    ''' <summary>
    ''' How to sort the records
    ''' </summary>
    ''' <value>
    ''' Sort by :- DeliveryID
    '''            DeliveryID_Desc
    '''            OrderID
    '''            OrderID_Desc
    '''            ItemName, ItemNo
    '''            ItemName, ItemNo_Desc
    ''' </value>
    ''' <remarks>
    ''' If no value is assigned, will sort by DeliveryID
    ''' </remarks>
    Public Property SortBy() As eSortOrder
        Get
            Return _SortBy
        End Get
        Set(ByVal Value As eSortOrder)
            ' The new order is only stored. It is used in the ORDER BY of the next
            ' LoadDeliveryOrder, as are all Find criteria. A value outside eSortOrder leaves the
            ' previous order in place.
            _SortBy = Value
            Select Case Value
                Case eSortOrder.DeliveryID
                    osSortDeliveryOrder = " DeliveryID "
                Case eSortOrder.DeliveryID_Desc
                    osSortDeliveryOrder = " DeliveryID DESC "
                Case eSortOrder.OrderID
                    osSortDeliveryOrder = " OrderID "
                Case eSortOrder.OrderID_Desc
                    osSortDeliveryOrder = " OrderID DESC "
                Case eSortOrder.ItemNameNo
                    osSortDeliveryOrder = " ItemName, ItemNo "
                Case eSortOrder.ItemNameNo_Desc
                    osSortDeliveryOrder = " ItemName DESC, ItemNo DESC "
            End Select
        End Set
    End Property
#End Region

#Region "Display Grid Info"

    ''' <summary>
    ''' Select how to show the Display Grid Info
    ''' </summary>
    ''' <value>
    ''' DeliveryOrder_Auto
    ''' DeliveryClearance_Auto
    ''' CustomerInvoice_Auto
    ''' DeliveryOrderQuery_Auto
    ''' DeliveryRecord_Auto
    ''' </value>
    Public Property ShowColumn() As eGridStyle
        Get
            Return _ShowColumn
        End Get
        Set(ByVal Value As eGridStyle)
            _ShowColumn = Value
            ' Clearing first leaves exactly one style mapped to the table, so switching layouts
            ' replaces the previous column set instead of adding to it.
            Me.TableStyles.Clear()
            Dim tsDeliveryOrder As New DataGridTableStyle

            With tsDeliveryOrder
                ' This must equal the table name passed to Fill in sbrFillDeliveryOrderGrid.
                ' Otherwise the grid does not apply this style and falls back to its default
                ' columns.
                .MappingName = "dtDeliveryOrder_CustomerOrder"
                .AlternatingBackColor = Color.WhiteSmoke

                ' Only the DeliveryRecord layout turns off sorting by header click. Every other
                ' layout lets the user re-sort the loaded rows in the grid, apart from the ORDER
                ' BY.
                If _ShowColumn = eGridStyle.DeliveryRecord_Auto Then
                    .AllowSorting = False
                End If
            End With

            Dim tsc_DeliveryID As New DataGridTextBoxColumn
            With tsc_DeliveryID
                .MappingName = "DeliveryID"
                .HeaderText = "DelID"
                ' A zero width hides the column but keeps its position in GridColumnStyles, so
                ' hidden keys still sit at the indexes sbrTransferToVariable reads.
                .Width = 0
            End With

            Dim tsc_DeliveryInstID As New DataGridTextBoxColumn
            With tsc_DeliveryInstID
                .MappingName = "DeliveryInstID"
                .HeaderText = "DelIID"
                .Width = 0
            End With

            Dim tsc_OrderInstID As New DataGridTextBoxColumn
            With tsc_OrderInstID
                .MappingName = "OrderInstID"
                .HeaderText = "OrdIID"
                .Width = 0
            End With

            Dim tsc_OrderID As New DataGridTextBoxColumn
            With tsc_OrderID
                .MappingName = "OrderID"
                .HeaderText = "OrdID"
                .Width = 0
            End With

            Dim tsc_CustomerID As New DataGridTextBoxColumn
            With tsc_CustomerID
                .MappingName = "CustomerID"
                .HeaderText = "CusID"
                .Width = 0
            End With

            Dim tsc_ProductID As New DataGridTextBoxColumn
            With tsc_ProductID
                .MappingName = "ProductID"
                .HeaderText = "PrdID"
                .Width = 0
            End With

            Dim tsc_OfferID As New DataGridTextBoxColumn
            With tsc_OfferID
                .MappingName = "OfferID"
                .HeaderText = "OffID"
                .Width = 0
            End With

            Dim tsc_PaymentID As New DataGridTextBoxColumn
            With tsc_PaymentID
                .MappingName = "PaymentID"
                .HeaderText = "PayID"
                .Width = 0
            End With

            Dim tsc_InvoiceCusID As New DataGridTextBoxColumn
            With tsc_InvoiceCusID
                .MappingName = "InvoiceCusID"
                .HeaderText = "InvCusID"
                .Width = 0
            End With

            Dim tsc_InvoicePerID As New DataGridTextBoxColumn
            With tsc_InvoicePerID
                .MappingName = "InvoicePerID"
                .HeaderText = "InvPerID"
                .Width = 0
            End With

            Dim tsc_EmployeeID As New DataGridTextBoxColumn
            With tsc_EmployeeID
                .MappingName = "EmployeeID"
                .HeaderText = "EmpID"
                .Width = 0
            End With

            Dim tsc_OrganizationID As New DataGridTextBoxColumn
            With tsc_OrganizationID
                .MappingName = "OrganizationID"
                .HeaderText = "OrgID"
                .Width = 0
            End With

            Dim tsc_DeliveryNo As New DataGridTextBoxColumn
            With tsc_DeliveryNo
                .MappingName = "DeliveryNo"
                .HeaderText = "DO No"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_DeliveryDate As New DataGridTextBoxColumn
            With tsc_DeliveryDate
                .MappingName = "DeliveryDate"
                .HeaderText = "DO Date"
                .Format = mdiBusinessSuite2.FORMAT_DATE
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_DeliveryQuantity As New DataGridTextBoxColumn
            With tsc_DeliveryQuantity
                .MappingName = "DeliveryQuantity"
                .HeaderText = "Del Qty"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_DeliveryNote As New DataGridTextBoxColumn
            With tsc_DeliveryNote
                .MappingName = "DeliveryNote"
                .HeaderText = "Note"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_OrderNo As New DataGridTextBoxColumn
            With tsc_OrderNo
                .MappingName = "OrderNo"
                .HeaderText = "Order No"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_Symbol As New DataGridTextBoxColumn
            With tsc_Symbol
                .MappingName = "Symbol"
                .HeaderText = "Sym"
                .Width = 0
            End With

            Dim tsc_OrderPrice As New DataGridTextBoxColumn
            With tsc_OrderPrice
                .MappingName = "OrderPrice"
                .HeaderText = "Price"
                .Format = mdiBusinessSuite2.FORMAT_UNIT_PRICE
                .Width = 0
            End With

            Dim tsc_OrderFee As New DataGridTextBoxColumn
            With tsc_OrderFee
                .MappingName = "OrderFee"
                .HeaderText = "Fee"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim tsc_OrderCharge As New DataGridTextBoxColumn
            With tsc_OrderCharge
                .MappingName = "OrderCharge"
                .HeaderText = "Chrg"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim tsc_OfferTax As New DataGridTextBoxColumn
            With tsc_OfferTax
                .MappingName = "OfferTax"
                .HeaderText = "Tax"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim tsc_OfferGST As New DataGridTextBoxColumn
            With tsc_OfferGST
                .MappingName = "OfferGST"
                .HeaderText = "GST"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim tsc_DeliveryExtended As New DataGridTextBoxColumn
            With tsc_DeliveryExtended
                .MappingName = "DeliveryExtended"
                .HeaderText = "Extended"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim tsc_DeliveryDiscountSum As New DataGridTextBoxColumn
            With tsc_DeliveryDiscountSum
                .MappingName = "DeliveryDiscountSum"
                .HeaderText = "Gross"
                .Format = mdiBusinessSuite2.FORMAT_CURRENCY
                .Width = 0
            End With

            Dim tsc_OrderQuantity As New DataGridTextBoxColumn
            With tsc_OrderQuantity
                .MappingName = "OrderQuantity"
                .HeaderText = "Ord Qty"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            Dim tsc_ClearQuantity As New DataGridTextBoxColumn
            With tsc_ClearQuantity
                .MappingName = "ClearQuantity"
                .HeaderText = "Clr Qty"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            Dim tsc_UnitSign As New DataGridTextBoxColumn
            With tsc_UnitSign
                .MappingName = "UnitSign"
                .HeaderText = "Unit"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_OrderBalance As New DataGridTextBoxColumn
            With tsc_OrderBalance
                .MappingName = "OrderBalance"
                .HeaderText = "Ord Bal"
                .Format = mdiBusinessSuite2.FORMAT_PRODUCT_QUANTITY
                .Width = 0
            End With

            Dim tsc_ProductTolerance As New DataGridTextBoxColumn
            With tsc_ProductTolerance
                .MappingName = "ProductTolerance"
                .HeaderText = "Tol"
                .Format = mdiBusinessSuite2.FORMAT_PERCENT
                .Width = 0
            End With

            Dim tsc_CompanyNameBranch As New DataGridTextBoxColumn
            With tsc_CompanyNameBranch
                .MappingName = "CompanyNameBranch"
                .HeaderText = "Company"
                .Width = 0
            End With

            Dim tsc_ProductNameNo As New DataGridTextBoxColumn
            With tsc_ProductNameNo
                .MappingName = "ProductNameNo"
                .HeaderText = "Product"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_PaymentMode As New DataGridTextBoxColumn
            With tsc_PaymentMode
                .MappingName = "PaymentMode"
                .HeaderText = "Payment Mode"
                .Width = 0
            End With

            Dim tsc_PaymentTerm As New DataGridTextBoxColumn
            With tsc_PaymentTerm
                .MappingName = "PaymentTerm"
                .HeaderText = "Term"
                .Width = 0
            End With

            Dim tsc_InvoiceAttention As New DataGridTextBoxColumn
            With tsc_InvoiceAttention
                .MappingName = "InvoiceAttention"
                .HeaderText = "Invoice Attention"
                .Width = 0
            End With

            Dim tsc_InvoiceTo As New DataGridTextBoxColumn
            With tsc_InvoiceTo
                .MappingName = "InvoiceTo"
                .HeaderText = "Invoice To"
                .Width = 0
            End With

            Dim tsc_InvoiceAddress As New DataGridTextBoxColumn
            With tsc_InvoiceAddress
                .MappingName = "InvoiceAddress"
                .HeaderText = "Invoice Address"
                .Width = 0
            End With

            Dim tsc_ShipFromStock As New DataGridBoolColumn
            With tsc_ShipFromStock
                .MappingName = "ShipFromStock"
                .HeaderText = "SFS"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_OrderClear As New DataGridBoolColumn
            With tsc_OrderClear
                .MappingName = "OrderClear"
                .HeaderText = "Ord Clr"
                .Width = 0
                .ReadOnly = True
            End With

            Dim tsc_InvoiceDone As New DataGridBoolColumn
            With tsc_InvoiceDone
                .MappingName = "InvoiceDone"
                .HeaderText = "Inv'd"
                .Width = 0
            End With

            Dim tsc_InvoiceAfterInstClear As New DataGridBoolColumn
            With tsc_InvoiceAfterInstClear
                .MappingName = "InvoiceAfterInstClear"
                .HeaderText = "IACOC"
                .Width = 0
            End With

            Dim tsc_OrderInstClear As New DataGridBoolColumn
            With tsc_OrderInstClear
                .MappingName = "OrderInstClear"
                .HeaderText = "CO Clr"
                .Width = 0
            End With

            Dim tsc_IntangibleItem As New DataGridBoolColumn
            With tsc_IntangibleItem
                .MappingName = "IntangibleItem"
                .HeaderText = "Intang"
                .Width = 0
            End With

            With tsDeliveryOrder.GridColumnStyles
                ' Widths are computed from Me.Width only when ShowColumn is set. Resizing the
                ' control later does not recompute them, so set ShowColumn again after a size
                ' change.
                Select Case _ShowColumn
                    Case eGridStyle.DeliveryOrder_Auto
                        ' The 120 subtracted equals the three 40-pixel flag columns, and the
                        ' fractions 0.55 + 0.15 + 0.15 + 0.15 add up to 1. At the design width of
                        ' 496: 496 - 57 - 120 = 319, so ProductNameNo gets CInt(175.45) = 175 and
                        ' each 0.15 column gets CInt(47.85) = 48.
                        tsc_ProductNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 120) * 0.55)
                        With tsc_DeliveryQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 120) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        With tsc_OrderBalance
                            .Width = CInt((Me.Width - iRowHeaderWidth - 120) * 0.15)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tsc_UnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 120) * 0.15)
                        With tsc_ShipFromStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With tsc_OrderClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With tsc_InvoiceDone
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.DeliveryClearance_Auto
                        ' The 330 is the sum of the fixed widths in this layout (90 + 70 + 90 + 40
                        ' + 40). The fractions 0.5 + 0.2 + 0.1 + 0.2 add up to 1, so the row fills
                        ' the width left after the row header.
                        tsc_ProductNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 330) * 0.5)
                        tsc_OrderNo.Width = 90
                        tsc_DeliveryDate.Width = 70
                        tsc_DeliveryNo.Width = 90
                        With tsc_DeliveryQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 330) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tsc_UnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 330) * 0.1)
                        With tsc_ShipFromStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With tsc_OrderClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        tsc_DeliveryNote.Width = CInt((Me.Width - iRowHeaderWidth - 330) * 0.2)

                    Case eGridStyle.CustomerInvoice_Auto
                        ' The 150 below is this layout's fixed widths (70 + 40 + 40). The
                        ' fractions 0.5 + 0.2 + 0.1 + 0.2 add up to 1.
                        tsc_DeliveryNo.Width = 70
                        tsc_ProductNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.5)

                        With tsc_DeliveryQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        tsc_UnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.1)

                        With tsc_Symbol
                            .Width = 40
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tsc_DeliveryDiscountSum
                            .Width = CInt((Me.Width - iRowHeaderWidth - 150) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        With tsc_OrderClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.DeliveryOrderQuery_Auto
                        ' The 350 is this layout's fixed widths (70 + 70 + 90 + 40 + 40 + 40). The
                        ' fractions 0.5 + 0.2 + 0.2 + 0.1 add up to 1.
                        tsc_ProductNameNo.Width = CInt((Me.Width - iRowHeaderWidth - 350) * 0.5)
                        tsc_DeliveryDate.Width = 70
                        tsc_DeliveryNo.Width = 70

                        With tsc_DeliveryQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 350) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        tsc_OrderNo.Width = 90
                        With tsc_OrderBalance
                            .Width = CInt((Me.Width - iRowHeaderWidth - 350) * 0.2)
                            .Alignment = HorizontalAlignment.Right
                        End With

                        tsc_UnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 350) * 0.1)

                        With tsc_ShipFromStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                        With tsc_OrderClear
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                        With tsc_InvoiceDone
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With

                    Case eGridStyle.DeliveryRecord_Auto
                        ' This layout's fixed widths (90 + 70 + 40 + 40) make up the 240
                        ' subtracted below. DeliveryQuantity and UnitSign split the rest 0.6 /
                        ' 0.4.
                        tsc_DeliveryNo.Width = 90
                        tsc_DeliveryDate.Width = 70
                        With tsc_DeliveryQuantity
                            .Width = CInt((Me.Width - iRowHeaderWidth - 240) * 0.6)
                            .Alignment = HorizontalAlignment.Right
                        End With
                        tsc_UnitSign.Width = CInt((Me.Width - iRowHeaderWidth - 240) * 0.4)
                        With tsc_ShipFromStock
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                        With tsc_InvoiceDone
                            .Width = 40
                            .Alignment = HorizontalAlignment.Center
                        End With
                End Select

                ' The order of these Add calls fixes each column's index, and
                ' sbrTransferToVariable reads cells by that index (0 = DeliveryID through 38 =
                ' IntangibleItem). Inserting, removing or reordering a column here shifts every
                ' later index there.
                .Add(tsc_DeliveryID)
                .Add(tsc_DeliveryInstID)
                .Add(tsc_OrderID)
                .Add(tsc_OrderInstID)
                .Add(tsc_CustomerID)
                .Add(tsc_ProductID)
                .Add(tsc_OfferID)
                .Add(tsc_PaymentID)
                .Add(tsc_EmployeeID)
                .Add(tsc_OrganizationID)
                .Add(tsc_CompanyNameBranch)
                .Add(tsc_OrderNo)
                .Add(tsc_DeliveryNo)
                .Add(tsc_DeliveryDate)
                .Add(tsc_ProductNameNo)
                .Add(tsc_OrderQuantity)
                .Add(tsc_DeliveryQuantity)
                .Add(tsc_OrderBalance)
                .Add(tsc_ClearQuantity)
                .Add(tsc_ProductTolerance)
                .Add(tsc_UnitSign)
                .Add(tsc_Symbol)
                .Add(tsc_DeliveryExtended)
                .Add(tsc_DeliveryDiscountSum)
                .Add(tsc_OfferTax)
                .Add(tsc_OfferGST)
                .Add(tsc_DeliveryNote)
                .Add(tsc_PaymentMode)
                .Add(tsc_PaymentTerm)
                .Add(tsc_InvoicePerID)
                .Add(tsc_InvoiceAttention)
                .Add(tsc_InvoiceTo)
                .Add(tsc_InvoiceAddress)
                .Add(tsc_ShipFromStock)
                .Add(tsc_OrderClear)
                .Add(tsc_InvoiceDone)
                .Add(tsc_InvoiceAfterInstClear)
                .Add(tsc_OrderInstClear)
                .Add(tsc_IntangibleItem)
            End With

            ' The style is added only after all its columns are in place, and it replaces the one
            ' cleared at the start.
            Me.TableStyles.Add(tsDeliveryOrder)
        End Set
    End Property


#End Region

End Class
