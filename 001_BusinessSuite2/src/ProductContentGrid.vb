' A grid control that lists product–material content rows from the vProduct_Content_Material view
' and hands the selected row back to callers through public fields. Callers set the Find* filters,
' SortBy and ShowColumn, then call LoadProductContent. LoadProductContent builds the connection
' from shared mdiBusinessSuite2 settings, fills the DataSet with a WHERE clause assembled from the
' filter strings, and binds a read-only DataView. TransferToVariable then reads the current row by
' column position into the p* fields. Those positions depend on the column order that ShowColumn
' builds.
Imports System.Data.SqlClient
Public Class ProductContentGrid

	Public Sub New()
		MyBase.New()

		InitializeComponent()
		' Until a filter property is set, the other filter fields stay Nothing, which VB
		' concatenates as an empty string. By default, the query returns every row with a positive
		' ProductContentID.
		fsFindProductContentID = " ProductContentID > 0 "
		osSortProductContent = " MaterialName, MaterialNo "
	End Sub

	Private MDI As New mdiBusinessSuite2

	Private iRowCount As Integer
	Private iRowIndex As Integer
	''' <summary>
	''' This is False only while LoadProductContent runs the fill. Code that reacts to binding
	''' changes can read NotLoadDataSet to tell that a change came from a reload.
	''' </summary>
	Private _NotLoadDataSet As Boolean = True
	Private bDesign As Boolean
	Private sEagleControlString As String
	Private dvProductContent As New DataView
	Private dsProductContent As New DataSet
	''' <summary>
	''' This is the width reserved for the row header when ShowColumn splits the grid width among
	''' the visible columns.
	''' </summary>
	Private iRowHeaderWidth As Integer = 57

	''' <summary>
	''' These fields are filled only by TransferToVariable. They keep their last values until it is
	''' called again.
	''' </summary>
	Public piProductContentID, piProductID, piMaterialID As Integer
	Public piProductItemID, piMaterialItemID As Integer
	Public psProductNameNo, psMaterialNameNo, psPrdUnitSign, psMatUnitSign As String
	Public ptMaterialFeature, ptMaterialSpecification As String
	Public ptProductFeature, ptProductSpecification As String
	Public pdMaterialVolume As Decimal
	Public pbDisconMaterial, pbDisconProduct As Boolean

	''' <summary>
	''' The flag is restored only when the fill returns normally. The fill catches its own
	''' exceptions, so the flag is restored in practice.
	''' </summary>
	Public Sub LoadProductContent()
		_NotLoadDataSet = False
		sbrFillProductContentGrid()
		_NotLoadDataSet = True
	End Sub

	Public Sub TransferToVariable()
		sbrTransferToVariable()
	End Sub

	Public ReadOnly Property RowCount() As Integer
		Get
			Return iRowCount
		End Get
	End Property

	Public ReadOnly Property RowIndex() As Integer
		Get
			Return iRowIndex
		End Get
	End Property

	Public ReadOnly Property DataSet() As DataSet
		Get
			Return dsProductContent
		End Get
	End Property

	Public ReadOnly Property NotLoadDataSet() As Boolean
		Get
			Return _NotLoadDataSet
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

	Private Sub sbrFillProductContentGrid()
		Dim sSelect As String
		Dim sqlSelect As SqlCommand
		Dim sqlAdapter As SqlDataAdapter
		Dim sqlConnect As SqlConnection
		Dim ex As Exception

		' An empty USER_ID selects Windows integrated security. Otherwise LOCAL_ADMIN selects the
		' sa login with SA_PASSWORD, and any remaining case uses the user's own credentials.
		If mdiBusinessSuite2.USER_ID = "" Then
			sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & ";DataBase =" & mdiBusinessSuite2.DATABASE & ";Integrated Security=SSPI; Trusted_Connection=yes; "
		ElseIf mdiBusinessSuite2.LOCAL_ADMIN = True Then
			sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=sa; Password=" & mdiBusinessSuite2.SA_PASSWORD & "; "
		Else
			sEagleControlString = "Server=" & mdiBusinessSuite2.SERVER_NAME & "; DataBase =" & mdiBusinessSuite2.DATABASE & "; User ID=" & mdiBusinessSuite2.USER_ID & "; Password=" & mdiBusinessSuite2.PASSWORD & "; "
		End If
		sqlConnect = New SqlConnection(sEagleControlString)
		sqlSelect = New SqlCommand

		Try
			' The content-ID clause always comes first and has no leading AND, while every other
			' filter is either empty or starts with AND. Example: with FindByProductID = 7 and
			' nothing else set, the query ends "WHERE ProductContentID > 0 AND ProductID = 7 ORDER
			' BY MaterialName, MaterialNo".
			sSelect = "SELECT * FROM vProduct_Content_Material WHERE " & fsFindProductContentID & fsFindItemOrgID & fsFindProductID & fsFindMaterialID & " ORDER BY " & osSortProductContent

			sqlAdapter = New SqlDataAdapter(sSelect, sqlConnect)
			' The grid is detached before the table is emptied and refilled, so it is never bound
			' while rows are removed.
			Me.DataSource = Nothing
			dsProductContent.Clear()
			' Clear removes rows but keeps the named table, so Fill loads into the same table each
			' time. That table name is the one the table style in ShowColumn maps to.
			sqlAdapter.Fill(dsProductContent, "dtProduct_Content_Material")
			iRowCount = dsProductContent.Tables("dtProduct_Content_Material").Rows.Count

			dvProductContent = New DataView(dsProductContent.Tables("dtProduct_Content_Material"))
			' The grid is read-only: no new row (Mono's DataGrid edits that row of an empty list on focus and fails).
			dvProductContent.AllowNew = False
			Me.DataSource = dvProductContent
		Catch ex
			iRowCount = 0
			MsgBox(ex.Message)
		End Try
	End Sub

	Private Sub sbrTransferToVariable()

		' CurrentRowIndex is -1 when no row is current. That case falls through to the defaults
		' below.
		iRowIndex = Me.CurrentRowIndex

		If iRowIndex >= 0 Then
			' A null first column counts as no row. The defaults then set volume to 1, not 0.
			If Not IsDBNull(Me.Item(iRowIndex, 0)) Then
				' Both grid styles add the same sixteen columns in the same order, so one branch
				' serves every ShowColumn value.
				Select Case _ShowColumn
					Case Else
						' The indexes 0–15 follow the add order at the end of ShowColumn.
						' Reordering either place shifts every field.
						piProductContentID = Me.Item(iRowIndex, 0)
						piProductID = Me.Item(iRowIndex, 1)
						piMaterialID = Me.Item(iRowIndex, 2)
						piProductItemID = Me.Item(iRowIndex, 3)
						piMaterialItemID = Me.Item(iRowIndex, 4)
						psProductNameNo = Me.Item(iRowIndex, 5)
						psPrdUnitSign = Me.Item(iRowIndex, 6)
						psMaterialNameNo = Me.Item(iRowIndex, 7)
						pdMaterialVolume = Me.Item(iRowIndex, 8)
						psMatUnitSign = Me.Item(iRowIndex, 9)
						' The feature and specification columns go through ToString, so a DBNull
						' becomes an empty string. The other columns are converted directly.
						ptMaterialFeature = Me.Item(iRowIndex, 10).ToString()
						ptMaterialSpecification = Me.Item(iRowIndex, 11).ToString()
						ptProductFeature = Me.Item(iRowIndex, 12).ToString()
						ptProductSpecification = Me.Item(iRowIndex, 13).ToString()
						pbDisconMaterial = Me.Item(iRowIndex, 14)
						pbDisconProduct = Me.Item(iRowIndex, 15)
				End Select
			Else
				piProductContentID = 0
				piProductID = 0
				piMaterialID = 0
				piProductItemID = 0
				piMaterialItemID = 0
				psProductNameNo = ""
				psPrdUnitSign = ""
				psMaterialNameNo = ""
				pdMaterialVolume = 1D
				psMatUnitSign = ""
				ptMaterialFeature = ""
				ptMaterialSpecification = ""
				ptProductFeature = ""
				ptProductSpecification = ""
				pbDisconMaterial = False
				pbDisconProduct = False
			End If
		Else
			piProductContentID = 0
			piProductID = 0
			piMaterialID = 0
			piProductItemID = 0
			piMaterialItemID = 0
			psProductNameNo = ""
			psPrdUnitSign = ""
			psMaterialNameNo = ""
			pdMaterialVolume = 1D
			psMatUnitSign = ""
			ptMaterialFeature = ""
			ptMaterialSpecification = ""
			ptProductFeature = ""
			ptProductSpecification = ""
			pbDisconMaterial = False
			pbDisconProduct = False
		End If

	End Sub

	Private fsFindProductContentID, fsFindProductID, fsFindMaterialID As String
	Private fsFindItemOrgID As String

	''' <summary>
	''' 0 gives all positive IDs (the default), -2 gives only ID 0, and -3 gives IDs of 0 and above.
	''' Any other value, negative included, is an exact match, so -1 yields "ProductContentID = -1".
	''' </summary>
	WriteOnly Property FindByProductContentID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindProductContentID = " ProductContentID > 0 "
				Case -2
					fsFindProductContentID = " ProductContentID = 0 "
				Case -3
					fsFindProductContentID = " ProductContentID >= 0 "
				Case Else
					fsFindProductContentID = " ProductContentID = " & Value
			End Select
		End Set
	End Property

	''' <summary>
	''' 0 removes the product filter, -2 keeps only ProductID 0, -3 keeps any positive ProductID,
	''' and other values match exactly.
	''' </summary>
	WriteOnly Property FindByProductID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindProductID = ""
				Case -2
					fsFindProductID = " AND ProductID =0 "
				Case -3
					fsFindProductID = " AND ProductID >0 "
				Case Else
					fsFindProductID = " AND ProductID = " & Value
			End Select
		End Set
	End Property

	WriteOnly Property FindByMaterialID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case 0
					fsFindMaterialID = ""
				Case -2
					fsFindMaterialID = " AND MaterialID =0 "
				Case -3
					fsFindMaterialID = " AND MaterialID >0 "
				Case Else
					fsFindMaterialID = " AND MaterialID = " & Value
			End Select
		End Set
	End Property

	''' <summary>
	''' Unlike the other filters, 0 here is a real value: it requires both org IDs to equal 0. Only
	''' -2 removes this filter. Other negatives such as -1 reach Case Else and are matched exactly
	''' like non-negative values.
	''' </summary>
	WriteOnly Property FindByItemOrgID() As Integer
		Set(ByVal Value As Integer)
			Select Case Value
				Case Is >= 0
					fsFindItemOrgID = " AND (MaterialOrgID = " & Value & " AND ProductOrgID = " & Value & ") "
				Case -2
					fsFindItemOrgID = ""
				Case -3
					fsFindItemOrgID = " AND (MaterialOrgID >0 AND ProductOrgID >0 ) "
				Case Else
					fsFindItemOrgID = " AND (MaterialOrgID = " & Value & " AND ProductOrgID = " & Value & ") "
			End Select
		End Set
	End Property

	Private osSortProductContent As String
	Private _SortBy As eSortOrder
	Private GridStyle As String

	Enum eSortOrder
		MaterialNameNo
		MaterialNameNo_Desc
	End Enum

	Enum eDesign
		No
		Yes
	End Enum

	Enum eGridStyle
		ProductContent_Auto
		ProductWithMaterial_Auto
	End Enum

	Enum eBoolean
		None
		Yes
		No
	End Enum

	''' <summary>
	''' The new order takes effect on the next LoadProductContent. A value outside the two cases
	''' keeps the previous sort string.
	''' </summary>
	Property SortBy() As eSortOrder
		Get
			Return _SortBy
		End Get
		Set(ByVal Value As eSortOrder)
			_SortBy = Value
			Select Case Value
				Case eSortOrder.MaterialNameNo
					osSortProductContent = " MaterialNameNo "
				Case eSortOrder.MaterialNameNo_Desc
					osSortProductContent = " MaterialNameNo DESC "
			End Select
		End Set
	End Property

	Private _ShowColumn As eGridStyle

	''' <summary>
	''' The table style is rebuilt from scratch. Every column starts at width 0, which hides it, and
	''' the chosen style then widens only its visible columns.
	''' </summary>
	Public Property ShowColumn() As eGridStyle
		Get
			Return _ShowColumn
		End Get
		Set(ByVal Value As eGridStyle)
			_ShowColumn = Value
			With Me.TableStyles
				.Clear()
				Dim tsGrid As New DataGridTableStyle
				With tsGrid
					' This must equal the table name passed to Fill, or the style is not applied.
					.MappingName = "dtProduct_Content_Material"
					.AlternatingBackColor = Color.WhiteSmoke
				End With

				Dim strProductContentID As New DataGridTextBoxColumn
				With strProductContentID
					.MappingName = "ProductContentID"
					.HeaderText = "PcnID"
					.Width = 0
				End With

				Dim strProductID As New DataGridTextBoxColumn
				With strProductID
					.MappingName = "ProductID"
					.HeaderText = "PrdID"
					.Width = 0
				End With

				Dim strMaterialID As New DataGridTextBoxColumn
				With strMaterialID
					.MappingName = "MaterialID"
					.HeaderText = "MatID"
					.Width = 0
				End With

				Dim strProductItemID As New DataGridTextBoxColumn
				With strProductItemID
					.MappingName = "ProductItemID"
					.HeaderText = "PrdItmID"
					.Width = 0
				End With

				Dim strMaterialItemID As New DataGridTextBoxColumn
				With strMaterialItemID
					.MappingName = "MaterialItemID"
					.HeaderText = "MatItmID"
					.Width = 0
				End With

				Dim strProductNameNo As New DataGridTextBoxColumn
				With strProductNameNo
					.MappingName = "ProductNameNo"
					.HeaderText = "Product"
					.Width = 0
				End With

				Dim strMaterialNameNo As New DataGridTextBoxColumn
				With strMaterialNameNo
					.MappingName = "MaterialNameNo"
					.HeaderText = "Material"
					.Width = 0
				End With

				Dim strMaterialVolume As New DataGridTextBoxColumn
				With strMaterialVolume
					.MappingName = "MaterialVolume"
					.HeaderText = "Volume"
					' The volume format comes from a shared setting, so it is read whenever the
					' style is rebuilt.
					.Format = mdiBusinessSuite2.FORMAT_MATERIAL_QUANTITY
					.Width = 0
				End With

				Dim strProductUnit As New DataGridTextBoxColumn
				With strProductUnit
					.MappingName = "PrdUnit"
					.HeaderText = "P.Unit"
					.Width = 0
				End With

				Dim strMaterialUnit As New DataGridTextBoxColumn
				With strMaterialUnit
					.MappingName = "MatUnit"
					.HeaderText = "M.Unit"
					.Width = 0
				End With

				Dim strMaterialFeature As New DataGridTextBoxColumn
				With strMaterialFeature
					.MappingName = "MaterialFeature"
					.HeaderText = "Material Feature"
					.Width = 0
				End With

				Dim strMaterialSpecification As New DataGridTextBoxColumn
				With strMaterialSpecification
					.MappingName = "MaterialSpecification"
					.HeaderText = "Material Specification"
					.Width = 0
				End With

				Dim strProductFeature As New DataGridTextBoxColumn
				With strProductFeature
					.MappingName = "ProductFeature"
					.HeaderText = "Product Feature"
					.Width = 0
				End With

				Dim strProductSpecification As New DataGridTextBoxColumn
				With strProductSpecification
					.MappingName = "ProductSpecification"
					.HeaderText = "Product Specification"
					.Width = 0
				End With

				Dim strProductNote As New DataGridTextBoxColumn
				With strProductNote
					.MappingName = "ProductNote"
					.HeaderText = "Note"
					.Width = 0
				End With

				Dim blnDisconProduct As New DataGridBoolColumn
				With blnDisconProduct
					.MappingName = "DisconProduct"
					.HeaderText = "Discon"
					.Width = 0
				End With

				Dim blnDisconMaterial As New DataGridBoolColumn
				With blnDisconMaterial
					.MappingName = "DisconMaterial"
					.HeaderText = "Discon"
					.Width = 0
				End With

				With tsGrid.GridColumnStyles
					Select Case _ShowColumn
						Case eGridStyle.ProductContent_Auto
							' Width is split after reserving the row header and 40 pixels for the
							' Discon column. With Me.Width = 500 the base is 403. Material gets
							' 282 (from 282.1), and volume and unit get 60 each (from 60.45), so
							' the total with the header is 499.
							strMaterialNameNo.Width = (Me.Width - iRowHeaderWidth - 40) * 0.7
							With strMaterialVolume
								.Width = (Me.Width - iRowHeaderWidth - 40) * 0.15
								.Alignment = HorizontalAlignment.Right
							End With
							strMaterialUnit.Width = (Me.Width - iRowHeaderWidth - 40) * 0.15
							With blnDisconMaterial
								.Width = 40
								.Alignment = HorizontalAlignment.Center
							End With

						Case eGridStyle.ProductWithMaterial_Auto
							' In this layout the shares are 0.7 plus three times 0.1, so the base
							' width is used in full, as in the other layout.
							strProductNameNo.Width = (Me.Width - iRowHeaderWidth - 40) * 0.7
							strProductUnit.Width = (Me.Width - iRowHeaderWidth - 40) * 0.1
							With strMaterialVolume
								.Width = (Me.Width - iRowHeaderWidth - 40) * 0.1
								.Alignment = HorizontalAlignment.Right
							End With
							strMaterialUnit.Width = (Me.Width - iRowHeaderWidth - 40) * 0.1
							With blnDisconProduct
								.Width = 40
								.Alignment = HorizontalAlignment.Center
							End With
					End Select

					' This add order fixes the positional indexes that sbrTransferToVariable
					' reads. Columns created here but not added take no position.
					.Add(strProductContentID)
					.Add(strProductID)
					.Add(strMaterialID)
					.Add(strProductItemID)
					.Add(strMaterialItemID)
					.Add(strProductNameNo)
					.Add(strProductUnit)
					.Add(strMaterialNameNo)
					.Add(strMaterialVolume)
					.Add(strMaterialUnit)
					.Add(strMaterialFeature)
					.Add(strMaterialSpecification)
					.Add(strProductFeature)
					.Add(strProductSpecification)
					.Add(blnDisconMaterial)
					.Add(blnDisconProduct)
				End With
				' The style is added only after all its columns are in place, replacing the styles
				' cleared above.
				.Add(tsGrid)
			End With
		End Set

	End Property

End Class
